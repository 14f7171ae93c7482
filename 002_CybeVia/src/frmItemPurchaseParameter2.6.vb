' Sets up and fills the detail grid of the item purchase parameter form when it loads. The column
' layout is built first: captions, widths, alignment and visibility. Visibility depends on the
' inventory configuration flags, the voucher type in Vchtype, the item group's parameter and
' barcode settings, and whether the main, alt and sub units differ. LoadColumnerField and
' LoadGridModify then run over that layout, and the range from GrdTag_FieldEmpty1 to
' GrdTag_SubQty15 is hidden afterwards. Finally the form is sized to the visible columns, total
' labels are aligned over their columns, RecalculateGrid runs and the item image is loaded.
Imports System.Math
Imports CybeVia.GlobalConstant
Imports System.Linq

Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form


    Private Sub frmItemPurchaseParameter_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim RowNumber As Integer
        Dim TempColumnWidth As Long

        ' Loads misc configuration block 7 into the shared ConfigMisc3 before any grid work
        ' begins.
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Both date bounds start on 1 April of the current year. The year comes from Now formatted
        ' as "yyyy", so a load in March 2025 still gives 1 April 2025.
        txtDate.TextDateBefore = New Date(Now.ToString("yyyy"), "04", "01")
        txtDate.TextDateEnd = New Date(Now.ToString("yyyy"), "04", "01")

        lblAmount.Visible = False
        lblGrdAmt.Visible = False
        '------detail grid------'
        KpGridW1.Grid.ColumnCount = GrdTag_Count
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
        ' The three sale price captions come from configuration rather than fixed text, so they
        ' follow whatever names the inventory settings define.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"
        ' Doubling the header height leaves room for captions that wrap onto two lines.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        ' The list price caption shows the unit that prices apply to: 0 gives the main unit, 1 the
        ' alt unit, 2 the sub unit. With any other value the column keeps no caption from this
        ' code.
        If ListPriceAppliedOn = 0 Then KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & MainUnit & ")"
        If ListPriceAppliedOn = 1 Then KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & AltUnit & ")"
        If ListPriceAppliedOn = 2 Then KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & SubUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Discount"
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Markup"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking No."
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Name = "HSN No."

        ' The HSN column is created and named but hidden, and nothing later in this handler makes
        ' it visible.
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Visible = False

        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"

        ' Sets the list price caption by the same rule as above and also gives the row price
        ' column a matching unit suffix. For example, ListPriceAppliedOn = 1 with AltUnit "Box"
        ' gives "List Price (Box)" and "Price (Box)".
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

        ' Text parameters are left-aligned while quantities, prices and amounts are right-aligned
        ' so their digits line up.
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

        ' Every optional column starts hidden except Main Qty. The configuration checks below
        ' switch on only the ones that apply, so this reset must run before them.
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

        ' In job-work mode the grid has a single row and the cursor starts in its Main Qty cell.
        ' Otherwise 100 empty rows are created for entry.
        If JobWorkParameter Then
            KpGridW1.Grid.RowCount = 1
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_MainQty)

            KpGridW1.Focus()
        Else
            KpGridW1.Grid.RowCount = 100
        End If


        ' Row headers show 1-based numbers, so the row at index 0 shows "1".
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        i = 0

        ' Sorting is turned off on every column so that clicking a header never reorders the rows
        ' the user has entered.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

        Next

        Dim CheckItemGrp As udtMasterItemGrp

        ' Loads the item group master for ItemGrpCode. Its ParameterConfigType and EnableBCN
        ' settings control the parameter and barcode columns below.
        CheckItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)


        ' When the group has no parameter configuration of its own (type 0), the shared
        ' ItemGrpCode is replaced with -1. The parameter config below and txtParaPredifine then
        ' both use -1 instead of the group code.
        If CheckItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' ConfigNoOfParaDefine records how many parameters this configuration defines.
        ConfigNoOfParaDefine = ConfigParam.SrNo

        ' The predefined-parameter text box is given the same group code that the configuration
        ' was loaded for.
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        tmpStartBCN = 1

        ' One pass runs per defined parameter, and only indexes 0 to 4 match a branch, so at most
        ' five parameter columns are shown. Each shown column is renamed to its configured
        ' caption. tmpParaSetting(i) stores the maximum length and predefine value joined by
        ' "@@@@@". For example, SrNo = 2 shows Param 1 and Param 2 and fills tmpParaSetting(0) and
        ' (1).
        For i = 0 To ConfigParam.SrNo - 1

            If i = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param1).Name = ConfigParam.ParaCaption1
                tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If

            If i = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Name = ConfigParam.ParaCaption2
                tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If

            If i = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Name = ConfigParam.ParaCaption3
                tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If

            If i = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Name = ConfigParam.ParaCaption4
                tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If

            If i = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param5).Name = ConfigParam.ParaCaption5
                tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next

        '' End of Finding Item Group Config Code

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If

        ' The tracking number column is shown when tracking is configured or when Vchtype is 30,
        ' whichever flag is set.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Or Vchtype = 30 Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False
        End If

        ' The lot number column and Timer1 are enabled together, except for Vchtype 30.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True And Vchtype <> 30 Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
            Timer1.Enabled = True
        Else
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise = True Then
            KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        End If

        ' List Price appears whenever either Discount or Markup is maintained, since both checks
        ' switch it on.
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

        ' Row price and row amount columns, together with the grid amount label, are shown only
        ' when row-wise pricing is configured and Vchtype is not 30.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True And Vchtype <> 30 Then

            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            lblGrdAmt.Visible = True
        End If

        ' Barcode columns are considered only when the batch parameter type is 0, barcodes are
        ' maintained, and Vchtype is not 13, 27, 31 or 32. Within that, the item group must also
        ' have EnableBCN set, or no barcode column appears.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True _
            And Vchtype <> 13 And Vchtype <> 27 And Vchtype <> 32 And Vchtype <> 31 Then

            ' Manual barcode mode shows only the manually entered BCN column. It copies no length,
            ' prefix or format settings.
            If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And CheckItemGrp.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True

            ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And CheckItemGrp.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True

                ' Automatic mode copies the configured barcode length and prefix into the shared
                ' tmp fields for later barcode generation.
                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix

                ' tmpAlphanumeric_Type is set only for the alphanumeric and numeric formats. Any
                ' other format leaves its earlier value unchanged.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = BarcodeFormat_AlphaNumeric Then
                    tmpAlphanumeric_Type = True
                End If

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = BarcodeFormat_Numeric Then
                    tmpAlphanumeric_Type = False
                End If

            ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And CheckItemGrp.EnableBCN = True Then
                ' Semi-automatic mode sets the same length, prefix and format fields as automatic
                ' mode. It also sets tmpModeBarcodeSemi, the only difference between the two.
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True

                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix


                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = BarcodeFormat_AlphaNumeric Then
                    tmpAlphanumeric_Type = True
                End If

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = BarcodeFormat_Numeric Then
                    tmpAlphanumeric_Type = False
                End If

                tmpModeBarcodeSemi = True
            End If

        End If

        ' When the group has its own parameter configuration but barcodes are disabled for it,
        ' both BCN columns are hidden again. This repeats the effect of the EnableBCN checks
        ' above.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And CheckItemGrp.EnableBCN = False And CheckItemGrp.ParameterConfigType > 0 Then
            KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        End If

        ' Sale price columns are reset to hidden and then shown by count: NumberofPriceFld 1, 2 or
        ' 3 shows that many. Any other count shows none.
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

        ' For Vchtype 30 all sale price columns stay hidden, whatever was decided just above.
        If Vchtype = 30 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If

        ' Alt Qty is shown only when the alt unit differs from the main unit. Otherwise its total
        ' label is hidden instead.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If

        ' Sub Qty is compared against the alt unit, not the main unit. It is shown only when those
        ' two differ, and otherwise its total label is hidden.
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If

        ' Batch type 1 shows the batch number column. Manufacture and expiry date columns are then
        ' added only if each is separately maintained.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then
            KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
            End If
        End If

        ' Lot number visibility is set again with the same condition as earlier, this time without
        ' touching Timer1.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True And Vchtype <> 30 Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        End If

        ' DisableParameter works once: it disables Save for this opening and is then cleared, so
        ' the next opening starts with Save enabled.
        If DisableParameter = True Then
            cmdSave.Enabled = False
            DisableParameter = False
        End If


        ' These calls run after all visibility decisions and before the width calculation below,
        ' so the final form size reflects whatever they change.
        LoadColumnerField()

        LoadGridModify(ItemGridSrno, ItemCode, BinCode)

        ' Every column from GrdTag_FieldEmpty1 to GrdTag_SubQty15 is hidden unconditionally after
        ' the grid has been loaded.
        For i = GrdTag_FieldEmpty1 To GrdTag_SubQty15
            KpGridW1.Grid.Columns(i).Visible = False
        Next

        ' RowNumber holds the index of the first visible column in row 0, not a row number. If no
        ' column is visible it stays 0.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(i).Visible = True Then
                RowNumber = i
                Exit For
            End If
        Next

        ' The grid width is the sum of the visible column widths plus an 80-pixel margin, capped
        ' at 1000. For example, Main Qty (100) plus Param 1 and Param 2 (150 each) gives 480, and
        ' the form then becomes 550 wide.
        TempColumnWidth = 0

        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then

                TempColumnWidth = TempColumnWidth + KpGridW1.Grid.Columns(i).Width

            End If
        Next

        KpGridW1.Width = TempColumnWidth + 80

        If KpGridW1.Width > 1000 Then
            KpGridW1.Width = 1000
        End If


        ' cmdSave.Left is assigned twice and the second value wins. For a 550-wide form, Save sits
        ' at 275 and Quit at 375.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = Me.Width / 2
        ' The close label is pinned to the form's right edge using the width set on the line
        ' before.
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        ' The current cell is moved to the first visible column so that CurrentRow is row 0 for
        ' the rectangle lookups below.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(RowNumber)
        ' Each total label is placed directly over its column by taking the cell's on-screen
        ' rectangle and offsetting it by the grid's left edge. If a column is hidden or scrolled
        ' out of view, GetCellDisplayRectangle returns an empty rectangle, which gives the label
        ' zero width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Totals are recomputed after the labels are positioned. The quantity label is then
        ' right-aligned to the grid's right edge.
        RecalculateGrid()
        lblQty.Left = KpGridW1.Left + KpGridW1.Width - lblQty.Width
        KpGridW1.Focus()

        'Load Image
        Try
            ' The image path is the barcode image folder plus the current row's BCN value and
            ' ".jpg". Any failure, such as a missing file or an empty BCN, falls back to the
            ' built-in item image.
            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
        Catch ex As Exception
            ItemImage.Image = My.Resources.Itm_Image
        End Try
    End Sub

End Class
