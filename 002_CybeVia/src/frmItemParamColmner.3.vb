' Sets up the column layout of KpGridW1 for the item group in ItemGrpCode and sizes the form
' around it. The method names, tags and widens every column with defaults, then applies per-column
' and per-grid overrides from ParamColumnConfig rows for this group. Column visibility is decided
' next from inventory settings and the group's parameter configuration. One parameter, picked by a
' header row, is shown as up to fifteen numbered sub-columns in place of its single column. Along
' the way it writes form-level state the rest of the class shares (ConfigParam, TempParamNO,
' tmpParaSetting, GrdColumnerParam), and it can leave ItemGrpCode at -1.
Imports ADODB

Partial Public Class frmItemParamColmner
    Inherits Form

    ''' <summary>
    ''' The steps run in a fixed order, and each depends on the one before. Defaults come first,
    ''' then database overrides, then visibility, then sizing. The width total near the end counts
    ''' only columns made visible above, and the label positions need the final widths and the
    ''' current cell.
    ''' </summary>
    Private Sub LoadGridSetting()
        ' Setting ColumnCount creates the columns. Every GrdTag index used below must be less than
        ' P_Opn_tmpGrdIndex, or the Columns(...) lookup raises ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = P_Opn_tmpGrdIndex
        ' These are default names only. The five parameter columns are renamed later to the
        ' group's captions, and any column listed as grid 2 in ParamColumnConfig is renamed to
        ' that row's TagName.
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "UBC"
        KpGridW1.Grid.Columns(GrdTag_Batch).Name = "Batch Name"
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Expiry"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"

        ' The quantity columns are named after the current unit names. The same three values are
        ' compared near the end to decide whether the alternate and sub quantity columns stay
        ' visible.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = MainUnit
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = AltUnit
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = SubUnit

        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        ' Sale price column names come from the inventory parameter settings, not fixed text.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "LOT No"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking ID"

        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "UBC"
        KpGridW1.Grid.Columns(GrdTag_HSNNO).Name = "HSN NO"
        ' The HSN column is hidden here, and no later step in this method shows it again.
        KpGridW1.Grid.Columns(GrdTag_HSNNO).Visible = False

        ' Tags get fixed labels that stay as set here even when Name is later replaced by captions
        ' or grid-2 rows. A lookup by Tag therefore sees the same value for a column whatever the
        ' group.
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Tag = "UBC"
        KpGridW1.Grid.Columns(GrdTag_Batch).Tag = "Batch Name"
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Tag = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Tag = "Expiry"
        KpGridW1.Grid.Columns(GrdTag_Param1).Tag = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Tag = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Tag = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Tag = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Tag = "Param 5"

        ' Unlike their names, the quantity column tags are fixed text and do not follow the unit
        ' names.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Tag = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Tag = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Tag = "Sub Qty"

        KpGridW1.Grid.Columns(GrdTag_MRP).Tag = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Tag = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Tag = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Tag = "Sale Price 3"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Tag = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Amount).Tag = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Narration).Tag = "Narration"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Tag = "LOT No"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Tag = "Tracking ID"

        KpGridW1.Grid.Columns(GrdTag_BCN).Tag = "UBC"
        KpGridW1.Grid.Columns(GrdTag_HSNNO).Tag = "HSN NO"


        ' Every column, including all seventy-five parameter sub-columns, starts at 150 pixels
        ' wide. A grid-2 row in ParamColumnConfig can replace any single width below. For example,
        ' a row whose SrNo equals GrdTag_MRP and whose Width is "90" leaves the MRP column at 90.
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Batch).Width = 150
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = 150
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        ' Sub-columns Param1_1 to Param1_15 belong to parameter 1. The same pattern repeats for
        ' parameters 2 to 5. They are all hidden further down until the sub-column loop reveals
        ' some of them.
        KpGridW1.Grid.Columns(GrdTag_Param1_1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_6).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_7).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_8).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_9).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_10).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_11).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_12).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_13).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_14).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1_15).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_6).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_7).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_8).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_9).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_10).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_11).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_12).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_13).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_14).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2_15).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_6).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_7).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_8).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_9).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_10).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_11).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_12).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_13).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_14).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3_15).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_6).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_7).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_8).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_9).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_10).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_11).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_12).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_13).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_14).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4_15).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_6).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_7).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_8).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_9).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_10).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_11).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_12).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_13).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_14).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5_15).Width = 150
        ' The quantity columns keep this default width unless a grid-2 row overrides it.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 150
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 150
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 150

        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 150

        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 150
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Narration).Width = 150
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 150

        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Width = 150


        ' UdtMaster is read after the layout is built to decide whether group-specific parameters
        ' apply. txtName and txtNameWidth come from the header row. bcn_Fld_No ends up holding the
        ' first visible column.
        Dim UdtMaster As MasterStuctures.udtMasterItemGrp
        Dim cntChield As Integer
        Dim txtName As String
        ' txtNameWidth starts at 0, so when no Grid_Header_Param row exists, the sub-column loop
        ' runs no iterations and no parameter is expanded.
        Dim txtNameWidth As Integer = 0
        Dim bcn_Fld_No As Integer
        Dim Rs As New ADODB.Recordset
        ' Only Parameter_Columnar rows for this group are read. Ordering by GridNo then SrNo means
        ' that if two rows set the same thing, the later row in that order wins.
        Rs = C_EQ.RunSqlQueryReturn("select Code,SrNo,Width,GridNo,Type,Name,TagName from ParamColumnConfig where type='Parameter_Columnar' and Code=" & ItemGrpCode & " order by GridNo,SrNo", 1)
        ' When the query returns no rows, the loop is skipped and every column keeps its default
        ' name and width.
        If (Rs.RecordCount > 0) Then
            Do While Not Rs.EOF
                ' For a grid-2 row, SrNo is used directly as a column index, so it must match an
                ' existing column. The row replaces that column's name with TagName and its width
                ' with the Width field.
                If Rs.Fields("GridNo").Value = 2 Then
                    cntChield = Rs.Fields("srno").Value
                    KpGridW1.Grid.Columns(cntChield).Name = Rs.Fields("TagName").Value
                    ' Val turns the stored width text into a number. Text with no leading digits
                    ' gives 0.
                    KpGridW1.Grid.Columns(cntChield).Width = Val(Rs.Fields("width").Value)
                ElseIf Rs.Fields("tagname").Value = "Grid_Header_Param" Then
                    txtName = Rs.Fields("Name").Value
                    txtNameWidth = Val(Rs.Fields("width").Value)
                ElseIf Rs.Fields("tagname").Value = "Grid_Width_Opn" Then
                    KpGridW1.Grid.Width = Val(Rs.Fields("width").Value)
                ElseIf Rs.Fields("tagname").Value = "Grid_Header_Height_Opn" Then
                    KpGridW1.Grid.ColumnHeadersHeight = Val(Rs.Fields("width").Value)
                End If
                Rs.MoveNext()
            Loop
        End If
        ' The recordset is closed whether or not any rows were read.
        Rs.Close()
        ' This first load uses ItemGrpCode exactly as passed in, before the ParameterConfigType
        ' check further down. The captions matched here and the SrNo used for parameter visibility
        ' both come from this load.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        TempParamNO = 0
        ' The header row's name is checked against the five captions in order, and the first match
        ' sets TempParamNO. No match leaves TempParamNO at 0, so no parameter is expanded. For
        ' example, with ParaCaption2 "Size" and a header Name of "Size", TempParamNO becomes 2.
        If txtName = ConfigParam.ParaCaption1 Then
            TempParamNO = 1
        ElseIf txtName = ConfigParam.ParaCaption2 Then
            TempParamNO = 2
        ElseIf txtName = ConfigParam.ParaCaption3 Then
            TempParamNO = 3
        ElseIf txtName = ConfigParam.ParaCaption4 Then
            TempParamNO = 4
        ElseIf txtName = ConfigParam.ParaCaption5 Then
            TempParamNO = 5
        End If

        ' All optional columns are hidden first and then re-shown below from settings. MainQty is
        ' the only column forced visible here, and nothing later hides it. That guarantees the
        ' first-visible-column search near the end always finds a column.
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False

        ' Barcode columns appear only when barcodes are maintained. With ParaTypeBatch 0,
        ' BarcodeMode 1 shows the manual barcode column, while modes 0 and 2 show the GrdTag_BCN
        ' column. With ParaTypeBatch 1, the batch column is shown, plus the optional date columns.
        ' Any other value of either setting shows none of these columns.
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode) Then
            If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0) Then
                If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 1) Then
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                ElseIf (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 2) Then
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                ElseIf (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 0) Then
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                End If
            ElseIf (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1) Then
                KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
                If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture) Then
                    KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
                End If
                If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate) Then
                    KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
                End If
            End If
        End If

        ' lblAmount is shown only together with the row-wise amount column.
        lblAmount.Visible = False
        ' These two flags can show the alternate and sub quantity columns. However, the unit-name
        ' comparison further down sets both columns again, so that comparison decides their final
        ' visibility.
        If (GlobalConstant.ConfInventoryVij.AltUnit) Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        End If
        If (GlobalConstant.ConfInventoryVij.SubUnit) Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        End If
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP) Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber) Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo) Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        End If
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration) Then
            KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        End If

        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails) Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If

        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt) Then
            lblAmount.Visible = True
            KpGridW1.Grid.Columns(GrdTag_Amount).Visible = True
        End If
        ' A price-field count of N shows the first N sale price columns. For example, 2 shows
        ' prices 1 and 2. Counts other than 1, 2 or 3 leave all three hidden.
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice) Then
            If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1) Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf (GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2) Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf (GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3) Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If
        ' The Select below shows the first SrNo parameter columns, then hides the column of
        ' parameter TempParamNO because its sub-columns take its place. For example, SrNo 3 with
        ' TempParamNO 2 leaves Param1 and Param3 visible.
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        ' An SrNo outside 1 to 5 leaves all five parameter columns hidden. When TempParamNO is
        ' greater than SrNo, no branch tests it, so nothing extra is hidden.
        Select Case (ConfigParam.SrNo)
            Case 1
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                If TempParamNO = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
                End If
            Case 2
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True

                If TempParamNO = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
                End If
                If TempParamNO = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
                End If
            Case 3
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                If TempParamNO = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
                End If
                If TempParamNO = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
                End If
                If TempParamNO = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
                End If
            Case 4
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                If TempParamNO = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
                End If
                If TempParamNO = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
                End If
                If TempParamNO = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
                End If
                If TempParamNO = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
                End If
            Case 5
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
                If TempParamNO = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
                End If
                If TempParamNO = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
                End If
                If TempParamNO = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
                End If
                If TempParamNO = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
                End If
                If TempParamNO = 5 Then
                    KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
                End If
        End Select
        ' All seventy-five sub-columns are hidden here so that the loop below starts from a clean
        ' state.
        KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_1).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_2).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_3).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_4).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_5).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_6).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_7).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_8).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_9).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_10).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_11).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_12).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_13).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_14).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param1_15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_15).Visible = False
        ' Iteration k reveals sub-column k+1 of parameter TempParamNO. Nothing is revealed when
        ' TempParamNO is 0 or k is above 14, so at most fifteen sub-columns appear. For example,
        ' txtNameWidth 3 with TempParamNO 4 shows Param4_1 to Param4_3. A width of 0 or less runs
        ' no iterations.
        For k As Integer = 0 To txtNameWidth - 1
            If k = 0 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True
            End If
            If k = 0 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_1).Visible = True
            End If
            If k = 0 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_1).Visible = True
            End If
            If k = 0 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_1).Visible = True
            End If
            If k = 0 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_1).Visible = True
            End If
            If k = 1 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_2).Visible = True
            End If
            If k = 1 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_2).Visible = True
            End If
            If k = 1 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_2).Visible = True
            End If
            If k = 1 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_2).Visible = True
            End If
            If k = 1 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_2).Visible = True
            End If
            If k = 2 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_3).Visible = True
            End If
            If k = 2 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_3).Visible = True
            End If
            If k = 2 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_3).Visible = True
            End If
            If k = 2 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_3).Visible = True
            End If
            If k = 2 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_3).Visible = True
            End If
            If k = 3 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_4).Visible = True
            End If
            If k = 3 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_4).Visible = True
            End If
            If k = 3 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_4).Visible = True
            End If
            If k = 3 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_4).Visible = True
            End If
            If k = 3 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_4).Visible = True
            End If
            If k = 4 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_5).Visible = True
            End If
            If k = 4 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_5).Visible = True
            End If
            If k = 4 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_5).Visible = True
            End If
            If k = 4 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_5).Visible = True
            End If
            If k = 4 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_5).Visible = True
            End If
            If k = 5 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_6).Visible = True
            End If
            If k = 5 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_6).Visible = True
            End If
            If k = 5 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_6).Visible = True
            End If
            If k = 5 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_6).Visible = True
            End If
            If k = 5 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_6).Visible = True
            End If
            If k = 6 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_7).Visible = True
            End If
            If k = 6 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_7).Visible = True
            End If
            If k = 6 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_7).Visible = True
            End If
            If k = 6 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_7).Visible = True
            End If
            If k = 6 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_7).Visible = True
            End If

            ' The remaining branches follow the same pattern for sub-columns 8 to 15.
            If k = 7 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_8).Visible = True
            End If
            If k = 7 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_8).Visible = True
            End If
            If k = 7 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_8).Visible = True
            End If
            If k = 7 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_8).Visible = True
            End If
            If k = 7 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_8).Visible = True
            End If
            If k = 8 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_9).Visible = True
            End If
            If k = 8 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_9).Visible = True
            End If
            If k = 8 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_9).Visible = True
            End If
            If k = 8 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_9).Visible = True
            End If
            If k = 8 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_9).Visible = True
            End If
            If k = 9 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_10).Visible = True
            End If
            If k = 9 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_10).Visible = True
            End If
            If k = 9 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_10).Visible = True
            End If
            If k = 9 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_10).Visible = True
            End If
            If k = 9 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_10).Visible = True
            End If

            If k = 10 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_11).Visible = True
            End If
            If k = 10 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_11).Visible = True
            End If
            If k = 10 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_11).Visible = True
            End If
            If k = 10 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_11).Visible = True
            End If
            If k = 10 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_11).Visible = True
            End If

            If k = 11 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_12).Visible = True
            End If
            If k = 11 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_12).Visible = True
            End If
            If k = 11 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_12).Visible = True
            End If
            If k = 11 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_12).Visible = True
            End If
            If k = 11 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_12).Visible = True
            End If

            If k = 12 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_13).Visible = True
            End If
            If k = 12 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_13).Visible = True
            End If
            If k = 12 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_13).Visible = True
            End If
            If k = 12 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_13).Visible = True
            End If
            If k = 12 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_13).Visible = True
            End If

            If k = 13 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_14).Visible = True
            End If
            If k = 13 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_14).Visible = True
            End If
            If k = 13 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_14).Visible = True
            End If
            If k = 13 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_14).Visible = True
            End If
            If k = 13 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_14).Visible = True
            End If

            If k = 14 And TempParamNO = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1_15).Visible = True
            End If
            If k = 14 And TempParamNO = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param2_15).Visible = True
            End If
            If k = 14 And TempParamNO = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param3_15).Visible = True
            End If
            If k = 14 And TempParamNO = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param4_15).Visible = True
            End If
            If k = 14 And TempParamNO = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param5_15).Visible = True
            End If

        Next
        ' Only the sub-columns of parameter TempParamNO can be visible here, so at most one of
        ' these five tests passes. GrdColumnerParam gets that parameter's base column index. If
        ' none passes, because there was no header row, no caption match or a zero count,
        ' GrdColumnerParam keeps whatever value it had before.
        If KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible Then
            GrdColumnerParam = GrdTag_Param1
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param2_1).Visible Then
            GrdColumnerParam = GrdTag_Param2
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param3_1).Visible Then
            GrdColumnerParam = GrdTag_Param3
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param4_1).Visible Then
            GrdColumnerParam = GrdTag_Param4
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param5_1).Visible Then
            GrdColumnerParam = GrdTag_Param5
        End If
        ' The alternate quantity column and its label depend only on whether the unit names
        ' differ, and this overrides the AltUnit setting applied earlier. For example, MainUnit
        ' "Box" with AltUnit "Box" hides both.
        If MainUnit <> AltUnit Then
            lblAltQty.Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        End If
        ' The sub quantity column is compared against AltUnit, not MainUnit. Equal names hide the
        ' column and its label.
        If AltUnit <> SubUnit Then
            lblSubQty.Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If

        ' This finds the index of the leftmost visible column by scanning the cells of row 0. That
        ' index becomes the starting cell further down. Because MainQty is always visible, the
        ' search always sets bcn_Fld_No.
        For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(i).Visible = True Then
                bcn_Fld_No = i
                Exit For
            End If
        Next

        ' lgWidth adds up the widths of visible columns only, using final visibility and any
        ' grid-2 widths. For example, four visible columns at 150 give 600.
        Dim lgWidth As Long = 0
        For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                lgWidth = lgWidth + KpGridW1.Grid.Columns(i).Width
            End If
        Next
        ' The grid gets 100 rows, and each row header shows its one-based number, 1 to 100.
        KpGridW1.Grid.RowCount = 100
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' When the group's ParameterConfigType is 0, ItemGrpCode is set to -1 and the
        ' configuration is reloaded for that code. The shared field keeps -1 after this method
        ' returns.
        UdtMaster = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        If UdtMaster.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If
        ' This second load replaces ConfigParam. The captions and tmpParaSetting below come from
        ' it, while the visibility decisions above used the first load.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Entry i holds the maximum characters and the predefined setting of parameter i+1, joined
        ' by "@@@@@" so the two can be split apart again. Only the first SrNo entries are written,
        ' and i above 4 writes nothing. For example, ParaMaxChr1 of 10 gives an entry starting
        ' "10@@@@@" followed by Predefine1.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 Then
                tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If i = 1 Then
                tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If i = 2 Then
                tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If i = 3 Then
                tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If i = 4 Then
                tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next

        ' The five parameter columns take the captions from the second load. Their Tags keep the
        ' fixed "Param n" labels.
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = ConfigParam.ParaCaption1
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = ConfigParam.ParaCaption2
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = ConfigParam.ParaCaption3
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = ConfigParam.ParaCaption4
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = ConfigParam.ParaCaption5
        ' The form is placed at the left edge, 150 pixels from the top.
        Me.Location = New Point(0, 150)

        ' The outer control is 85 pixels wider than the visible columns. For example, 600 gives
        ' 685. cmdSave.Left set from this is replaced a few steps later.
        KpGridW1.Width = lgWidth + 85
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        ' These three positions use the form width as it stands before the resize just below.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100
        ' The form is 70 pixels wider than the grid control but never wider than the screen. For
        ' example, a 685 grid makes a 755 form on any screen wider than that.
        If CompInfo.ScreenWidth > KpGridW1.Width + 70 Then
            Me.Width = KpGridW1.Width + 70
        Else
            Me.Width = CompInfo.ScreenWidth
        End If

        ' A hidden column cannot hold the current cell, so the start cell uses the first visible
        ' column found earlier, in row 0.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(bcn_Fld_No)


        ' Each label is lined up over its column's cell in the current row.
        ' GetCellDisplayRectangle gives a rectangle relative to the grid, and adding KpGridW1.Left
        ' shifts it horizontally. For a hidden or scrolled-off column, the rectangle is empty, so
        ' the label gets width 0.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' The alternate and sub quantity labels are placed the same way, even when they were
        ' hidden above.
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' The amount label is positioned even when the amount column is hidden. In that case
        ' lblAmount was also hidden above, and the empty rectangle gives it width 0.
        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

    End Sub
End Class
