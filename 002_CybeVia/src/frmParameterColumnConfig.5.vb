' Prepares a column-settings screen for a parameter-based entry grid. KpGridV1 gets its fixed and
' parameter columns with default widths. Saved widths and header sizes for the current GrpCode are
' read from ParamColumnConfig. Column visibility is worked out from the ConfInventoryVij settings,
' and the parameter column chosen by TempParamNO is replaced by up to fifteen sub-columns named
' from the rows of KpGridW1. KpGridV2 is then rebuilt with one row per KpGridV1 column, holding
' that column's name and width, so row J always describes column J. The order is fixed: defaults
' first, then saved values, then visibility and naming, then the KpGridV2 mirror, and grdCal last.
Imports CybeVia.MasterGeneral
Imports CybeVia.ConfigurationModule
Imports CybeVia.FormMaster

Partial Public Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs from top to bottom with no early exit and leaves all of its results in form controls.
    ''' Three inputs must be ready before the call: GrpCode selects the saved configuration,
    ''' TempParamNO picks the parameter column to split, and cell 1 of each KpGridW1 row holds the
    ''' sub-column names. The method copies those names at the moment of the call and does not
    ''' follow later edits to KpGridW1, so it has to run again after they change.
    ''' </summary>
    Private Sub LoadGrid2Config()
        '//Display The Opening Gridsattings
        KpGridV1.Visible = True

        '//Display Characteristics    
        KpGridV2.Visible = True
        ' These labels and the two text boxes belong to the opening-grid settings. The text boxes
        ' are filled further down only when a matching saved row exists; otherwise they keep
        ' whatever text they already held from an earlier call or from the designer.
        Label8.Visible = True
        txtOpnGridWith.Visible = True
        lblGridWidth.Visible = True
        lblGrd.Visible = True
        Label4.Visible = True
        txtOpnGridH.Visible = True
        Label2.Visible = True
        ' The two data columns below take 350 + 120 = 470 pixels, which leaves 90 pixels of this
        ' 560-pixel control for the rest of the grid, such as its row headers and borders.
        KpGridV2.Width = 560

        '//Load Grid Columns Of the Characteristics
        KpGridV2.Grid.ColumnCount = 2
        ' Column 0 holds a KpGridV1 column name and column 1 holds its width, matching the
        ' Cells(0) and Cells(1) writes in the mirror loop at the end. Setting ColumnCount on a
        ' DataGridView adds or removes columns at the end, so a repeat call still leaves exactly
        ' two columns and simply renames them.
        KpGridV2.Grid.Columns(0).Name = "Header"
        KpGridV2.Grid.Columns(1).Name = "Width"
        KpGridV2.Grid.Columns(0).Width = 350
        KpGridV2.Grid.Columns(1).Width = 120
        ' Names are left-aligned and widths right-aligned, so the numbers in the Width column line
        ' up by their last digit.
        KpGridV2.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV2.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Index 1 is the Width column defined just above, so this setting can only follow the
        ' column setup.
        KpGridV2.Grd_Nature(1) = 18

        ' P_Opn_tmpGrdIndex is the total number of columns. Every GrdTag_ index used below must be
        ' smaller than it, including the seventy-five parameter sub-column indexes, or the Columns
        ' lookup throws. Because ColumnCount only adds or trims columns at the end, columns kept
        ' from an earlier call keep their old settings until the statements below overwrite them.
        KpGridV1.Grid.ColumnCount = P_Opn_tmpGrdIndex
        ' These names are later copied into column 0 of KpGridV2, so they are what the user sees
        ' there. GrdTag_BCN_Manual and GrdTag_BCN both get the name UBC. The barcode branches
        ' further down make at most one of the two visible, so only one visible UBC row can appear
        ' in KpGridV2.
        KpGridV1.Grid.Columns(GrdTag_BCN_Manual).Name = "UBC"
        KpGridV1.Grid.Columns(GrdTag_Batch).Name = "Batch Name"
        KpGridV1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridV1.Grid.Columns(GrdTag_ExpDate).Name = "Expiry"

        ' Only the five parent parameter columns get names here. Their numbered sub-columns are
        ' named further down from KpGridW1 and otherwise stay without a name.
        KpGridV1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridV1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridV1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridV1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridV1.Grid.Columns(GrdTag_Param5).Name = "Param 5"

        KpGridV1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridV1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridV1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridV1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridV1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridV1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridV1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        KpGridV1.Grid.Columns(GrdTag_Supplier).Name = "Supplier Name"
        KpGridV1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridV1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridV1.Grid.Columns(GrdTag_LOTNo).Name = "LOT No"
        KpGridV1.Grid.Columns(GrdTag_BCN).Name = "UBC"

        ' Tag always mirrors Name for the fixed columns. The sub-column section below clears and
        ' sets Name and Tag together, so the two stay equal for every column this method touches.
        KpGridV1.Grid.Columns(GrdTag_BCN_Manual).Tag = "UBC"
        KpGridV1.Grid.Columns(GrdTag_Batch).Tag = "Batch Name"
        KpGridV1.Grid.Columns(GrdTag_ManufDate).Tag = "Mfg. Date"
        KpGridV1.Grid.Columns(GrdTag_ExpDate).Tag = "Expiry"

        KpGridV1.Grid.Columns(GrdTag_Param1).Tag = "Param 1"
        KpGridV1.Grid.Columns(GrdTag_Param2).Tag = "Param 2"
        KpGridV1.Grid.Columns(GrdTag_Param3).Tag = "Param 3"
        KpGridV1.Grid.Columns(GrdTag_Param4).Tag = "Param 4"
        KpGridV1.Grid.Columns(GrdTag_Param5).Tag = "Param 5"

        KpGridV1.Grid.Columns(GrdTag_MainQty).Tag = "Main Qty"
        KpGridV1.Grid.Columns(GrdTag_AltQty).Tag = "Alt Qty"
        KpGridV1.Grid.Columns(GrdTag_SubQty).Tag = "Sub Qty"
        KpGridV1.Grid.Columns(GrdTag_MRP).Tag = "MRP"
        KpGridV1.Grid.Columns(GrdTag_SalePrice1).Tag = "Sale Price 1"
        KpGridV1.Grid.Columns(GrdTag_SalePrice2).Tag = "Sale Price 2"
        KpGridV1.Grid.Columns(GrdTag_SalePrice3).Tag = "Sale Price 3"
        KpGridV1.Grid.Columns(GrdTag_Supplier).Tag = "Supplier Name"
        KpGridV1.Grid.Columns(GrdTag_Amount).Tag = "Amount"
        KpGridV1.Grid.Columns(GrdTag_Narration).Tag = "Narration"
        KpGridV1.Grid.Columns(GrdTag_LOTNo).Tag = "LOT No"
        KpGridV1.Grid.Columns(GrdTag_BCN).Tag = "UBC"


        ' Every column starts at 150 pixels, including all seventy-five sub-columns. These values
        ' are only defaults: saved GridNo 2 rows read later replace individual widths. This block
        ' must therefore stay before the query, or it would undo the saved layout.
        KpGridV1.Grid.Columns(GrdTag_BCN_Manual).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Batch).Width = 150
        KpGridV1.Grid.Columns(GrdTag_ManufDate).Width = 150
        KpGridV1.Grid.Columns(GrdTag_ExpDate).Width = 150

        ' Each parent parameter column is followed by fifteen sub-columns, numbered _1 to _15.
        ' They correspond to the first fifteen rows of KpGridW1 in the naming loop further down.
        KpGridV1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_4).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_5).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_6).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_7).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_8).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_9).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_10).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_11).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_12).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_13).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_14).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param1_15).Width = 150

        KpGridV1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_4).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_5).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_6).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_7).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_8).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_9).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_10).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_11).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_12).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_13).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_14).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param2_15).Width = 150

        KpGridV1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_4).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_5).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_6).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_7).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_8).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_9).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_10).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_11).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_12).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_13).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_14).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param3_15).Width = 150

        KpGridV1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_4).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_5).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_6).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_7).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_8).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_9).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_10).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_11).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_12).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_13).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_14).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param4_15).Width = 150

        KpGridV1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_4).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_5).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_6).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_7).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_8).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_9).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_10).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_11).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_12).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_13).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_14).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Param5_15).Width = 150

        ' These are the remaining fixed columns. Their visibility is decided later from
        ' ConfInventoryVij, not from anything saved in ParamColumnConfig.
        KpGridV1.Grid.Columns(GrdTag_MainQty).Width = 150
        KpGridV1.Grid.Columns(GrdTag_AltQty).Width = 150
        KpGridV1.Grid.Columns(GrdTag_SubQty).Width = 150
        KpGridV1.Grid.Columns(GrdTag_MRP).Width = 150
        KpGridV1.Grid.Columns(GrdTag_SalePrice1).Width = 150
        KpGridV1.Grid.Columns(GrdTag_SalePrice2).Width = 150
        KpGridV1.Grid.Columns(GrdTag_SalePrice3).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Amount).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Supplier).Width = 150
        KpGridV1.Grid.Columns(GrdTag_Narration).Width = 150
        KpGridV1.Grid.Columns(GrdTag_LOTNo).Width = 150
        KpGridV1.Grid.Columns(GrdTag_BCN).Width = 150




        Dim I As Integer, J As Integer
        Dim RecX As New ADODB.Recordset
        ' Rows come back sorted by GridNo and then SrNo. The Width field is a general number: for
        ' the two tag-named rows it holds the grid width or the header height, and for every other
        ' row it holds a column width. Type and Code limit the result to this screen's rows for
        ' the current GrpCode.
        RecX = C_EQ.RunSqlQueryReturn("select Code,SrNo,Width,GridNo,Type,Name,TagName from ParamColumnConfig where type='Parameter_Columnar' and Code=" & GrpCode & " order by GridNo,SrNo", 1)

        ' The Try has no Catch. A failure while reading, such as an out-of-range SrNo, still
        ' leaves the method with the exception, but the Finally block closes the recordset first.
        ' In that case none of the visibility, naming or KpGridV2 steps after the loop run during
        ' this call.
        Try
        ' The loop runs only when RecordCount is positive. An empty result, or the -1 that some
        ' ADO cursor types report, leaves every width at its 150 default and the two opening text
        ' boxes untouched.
        If RecX.RecordCount > 0 Then
            ' Only EOF is tested. The recordset starts on its first row and advances only at the
            ' bottom of the body.
            While RecX.EOF = False

                ' Tag names are tested before GridNo, so a row carrying either opening-grid tag
                ' name is treated as a grid setting whatever its GridNo is.
                If RecX.Fields("tagname").Value = "Grid_Width_Opn" Then
                    ' Val turns the stored value into a Double. The text box receives the Double's
                    ' string form, while the grid width receives it rounded to an integer. For
                    ' example, a stored 620.4 shows as 620.4 in the box but sizes the grid to 620.
                    ' Text that Val cannot read as a number gives 0.
                    txtOpnGridWith.TextBox1.Text = Val(RecX.Fields("width").Value)
                    KpGridV1.Grid.Width = Val(RecX.Fields("width").Value)
                ElseIf RecX.Fields("tagname").Value = "Grid_Header_Height_Opn" Then
                    ' This uses the same conversion as the width row: the text box shows the
                    ' Double's text and the header height takes its rounded integer value. The
                    ' value comes from the row's Width field even though it is a height here.
                    txtOpnGridH.TextBox1.Text = Val(RecX.Fields("width").Value)
                    KpGridV1.Grid.ColumnHeadersHeight = Val(RecX.Fields("width").Value)
                ElseIf RecX.Fields("GridNo").Value = 2 Then
                    ' SrNo is used directly as a KpGridV1 column index. KpGridV2 row J is built
                    ' from KpGridV1 column J, so a saved SrNo of 5 refers to the column described
                    ' by KpGridV2 row 5. A SrNo at or beyond P_Opn_tmpGrdIndex throws and leaves
                    ' the method through the Finally block.
                    I = RecX.Fields("srno").Value
                    ' The saved width replaces the 150 default, and the outer parentheses change
                    ' nothing. For example, a row with GridNo 2, SrNo 5 and Width 200 sets column
                    ' 5 to 200 pixels, and KpGridV2 row 5 later shows 200.
                    KpGridV1.Grid.Columns(I).Width = (Val(RecX.Fields("width").Value))
                ElseIf RecX.Fields("GridNo").Value = 3 Then
                    ' GridNo 3 rows size columns of KpGridV2 (the third grid), not KpGridV1. The same
                    ' SrNo-as-index rule applies, checked against that grid's own column count.
                    ' Rows with any other GridNo and neither known tag name are read and skipped.
                    I = RecX.Fields("srno").Value
                    ' KpGridV2 has only the Header and Width columns created above. A GridNo 3 row
                    ' with SrNo 0 resizes the Header column and one with SrNo 1 resizes the Width
                    ' column. Any other SrNo raises an exception instead of being skipped.
                    KpGridV2.Grid.Columns(I).Width = (Val(RecX.Fields("width").Value))
                End If
                ' MoveNext is the only advance in the loop. Every branch reaches it, including
                ' rows that match no condition, so the loop ends as soon as EOF is reached.
                RecX.MoveNext()
            End While
        End If
        Finally
            ' Closing only when the state is open keeps the Finally block from raising its own
            ' error on a recordset that is not open. That error would replace the exception
            ' already on its way out.
            If RecX.State = ADODB.ObjectStateEnum.adStateOpen Then RecX.Close()
        End Try


        ' Visibility starts from a known state: all optional fixed columns are hidden, and the
        ' settings below switch single columns back on. Without this reset, a column shown by an
        ' earlier call would stay visible after its setting was turned off.
        KpGridV1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridV1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridV1.Grid.Columns(GrdTag_ExpDate).Visible = False

        ' Main Qty is the only fixed column shown under every configuration.
        KpGridV1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridV1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridV1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Supplier).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Narration).Visible = False
        KpGridV1.Grid.Columns(GrdTag_LOTNo).Visible = False
        KpGridV1.Grid.Columns(GrdTag_BCN).Visible = False

        ' Barcode and batch columns appear only when barcodes are maintained. ParaTypeBatch 0
        ' leads to a single UBC column and 1 leads to the batch columns. Any other value shows
        ' neither.
        If ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 Then
                ' BarcodeMode 1 shows the GrdTag_BCN_Manual column. Modes 2 and 0 both show
                ' GrdTag_BCN instead, and any other mode shows no UBC column at all.
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 1 Then
                    KpGridV1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                ElseIf ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 2 Then
                    KpGridV1.Grid.Columns(GrdTag_BCN).Visible = True
                ElseIf ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 0 Then
                    KpGridV1.Grid.Columns(GrdTag_BCN).Visible = True
                End If
            ElseIf ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then
                ' The batch column appears whenever ParaTypeBatch is 1. The manufacture date and
                ' expiry date columns are checked separately, so none, one or both of them can
                ' appear beside it.
                KpGridV1.Grid.Columns(GrdTag_Batch).Visible = True
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then

                    KpGridV1.Grid.Columns(GrdTag_ManufDate).Visible = True
                End If
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then

                    KpGridV1.Grid.Columns(GrdTag_ExpDate).Visible = True
                End If

            End If
        End If
        ' Each of these columns depends on exactly one setting and is only ever switched on here.
        ' The off case relies on the reset above. Alt Qty and Sub Qty follow the unit flags on
        ' ConfInventoryVij itself, while the others follow flags on udtInvParameterDet.
        If ConfInventoryVij.AltUnit = True Then KpGridV1.Grid.Columns(GrdTag_AltQty).Visible = True
        If ConfInventoryVij.SubUnit = True Then KpGridV1.Grid.Columns(GrdTag_SubQty).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then KpGridV1.Grid.Columns(GrdTag_MRP).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then KpGridV1.Grid.Columns(GrdTag_LOTNo).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then KpGridV1.Grid.Columns(GrdTag_Narration).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then KpGridV1.Grid.Columns(GrdTag_Supplier).Visible = True


        If ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then KpGridV1.Grid.Columns(GrdTag_Amount).Visible = True
        ' Sale price columns are added cumulatively. NumberofPriceFld 1 shows Sale Price 1, 2 adds
        ' Sale Price 2, and 3 shows all three. A value outside 1 to 3 shows none, even when
        ' MaintainSalesPrice is true.
        If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridV1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridV1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridV1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_SalePrice3).Visible = True

            End If

        End If

        ' The five parent parameter columns are reset to hidden. Only the configured count, less
        ' the column being split, ends up visible.
        KpGridV1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5).Visible = False
        I = ConfInventoryVij.udtInvParameterDet.NumberofParameter

        ' In each branch, the column numbered TempParamNO is hidden again after being shown, and
        ' the loop below shows that parameter's numbered sub-columns instead. For example,
        ' NumberofParameter 3 with TempParamNO 2 leaves Param 1 and Param 3 visible and Param 2
        ' hidden. A TempParamNO larger than the count hides nothing extra.
        If I = 1 Then
            KpGridV1.Grid.Columns(GrdTag_Param1).Visible = True
            If TempParamNO = 1 Then KpGridV1.Grid.Columns(GrdTag_Param1).Visible = False
        ElseIf I = 2 Then
            KpGridV1.Grid.Columns(GrdTag_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param2).Visible = True
            If TempParamNO = 1 Then KpGridV1.Grid.Columns(GrdTag_Param1).Visible = False
            If TempParamNO = 2 Then KpGridV1.Grid.Columns(GrdTag_Param2).Visible = False
        ElseIf I = 3 Then
            KpGridV1.Grid.Columns(GrdTag_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param2).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param3).Visible = True
            If TempParamNO = 1 Then KpGridV1.Grid.Columns(GrdTag_Param1).Visible = False
            If TempParamNO = 2 Then KpGridV1.Grid.Columns(GrdTag_Param2).Visible = False
            If TempParamNO = 3 Then KpGridV1.Grid.Columns(GrdTag_Param3).Visible = False
        ElseIf I = 4 Then
            KpGridV1.Grid.Columns(GrdTag_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param2).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param3).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param4).Visible = True
            If TempParamNO = 1 Then KpGridV1.Grid.Columns(GrdTag_Param1).Visible = False
            If TempParamNO = 2 Then KpGridV1.Grid.Columns(GrdTag_Param2).Visible = False
            If TempParamNO = 3 Then KpGridV1.Grid.Columns(GrdTag_Param3).Visible = False
            If TempParamNO = 4 Then KpGridV1.Grid.Columns(GrdTag_Param4).Visible = False
        ElseIf I = 5 Then
            KpGridV1.Grid.Columns(GrdTag_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param2).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param3).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param4).Visible = True
            KpGridV1.Grid.Columns(GrdTag_Param5).Visible = True
            If TempParamNO = 1 Then KpGridV1.Grid.Columns(GrdTag_Param1).Visible = False
            If TempParamNO = 2 Then KpGridV1.Grid.Columns(GrdTag_Param2).Visible = False
            If TempParamNO = 3 Then KpGridV1.Grid.Columns(GrdTag_Param3).Visible = False
            If TempParamNO = 4 Then KpGridV1.Grid.Columns(GrdTag_Param4).Visible = False
            If TempParamNO = 5 Then KpGridV1.Grid.Columns(GrdTag_Param5).Visible = False

        End If


        ' All seventy-five sub-columns are hidden and lose their Name and Tag before naming
        ' starts. This way, sub-columns from an earlier call with a different TempParamNO or a
        ' longer KpGridW1 list do not stay visible. A sub-column that the loop does not name ends
        ' up as a hidden KpGridV2 row with an empty header cell.
        KpGridV1.Grid.Columns(GrdTag_Param1_1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_1).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_1).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_1).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_1).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_1).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_1).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_1).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_1).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_1).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_1).Tag = ""

        ' The same reset repeats for positions 2 to 15. Each block handles one position across all
        ' five parameters rather than one parameter across all positions.
        KpGridV1.Grid.Columns(GrdTag_Param1_2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_2).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_2).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_2).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_2).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_2).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_2).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_2).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_2).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_2).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_2).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_3).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_3).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_3).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_3).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_3).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_3).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_3).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_3).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_3).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_3).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_4).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_4).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_4).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_4).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_4).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_4).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_4).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_4).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_4).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_4).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_5).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_5).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_5).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_5).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_5).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_5).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_5).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_5).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_5).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_5).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_6).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_6).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_6).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_6).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_6).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_6).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_6).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_6).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_6).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_6).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_7).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_7).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_7).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_7).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_7).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_7).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_7).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_7).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_7).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_7).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_8).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_8).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_8).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_8).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_8).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_8).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_8).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_8).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_8).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_8).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_9).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_9).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_9).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_9).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_9).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_9).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_9).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_9).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_9).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_9).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_10).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_10).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_10).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_10).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_10).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_10).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_10).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_10).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_10).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_10).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_11).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_11).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_11).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_11).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_11).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_11).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_11).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_11).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_11).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_11).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_12).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_12).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_12).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_12).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_12).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_12).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_12).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_12).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_12).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_12).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_13).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_13).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_13).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_13).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_13).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_13).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_13).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_13).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_13).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_13).Tag = ""

        KpGridV1.Grid.Columns(GrdTag_Param1_14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_14).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_14).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_14).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_14).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_14).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_14).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_14).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_14).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_14).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_14).Tag = ""

        ' This is the last block, position 15, which is the highest sub-column the naming loop can
        ' reach.
        KpGridV1.Grid.Columns(GrdTag_Param1_15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param1_15).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param1_15).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param2_15).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param2_15).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param3_15).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param3_15).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param4_15).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param4_15).Tag = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Param5_15).Name = ""
        KpGridV1.Grid.Columns(GrdTag_Param5_15).Tag = ""

        For I = 0 To KpGridW1.Grid.RowCount - 1
            If I = 0 And TempParamNO = 1 Then
                ' Name and Tag receive the same cell value, which keeps Name equal to Tag as for
                ' the fixed columns. Width is not touched here, so the sub-column keeps its 150
                ' default or its saved GridNo 2 width.
                KpGridV1.Grid.Columns(GrdTag_Param1_1).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_1).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_1).Visible = True
            ElseIf I = 0 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_1).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_1).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_1).Visible = True
            ElseIf I = 0 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_1).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_1).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_1).Visible = True
            ElseIf I = 0 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_1).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_1).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_1).Visible = True
            ElseIf I = 0 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_1).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_1).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_1).Visible = True
            ElseIf I = 1 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_2).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_2).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_2).Visible = True
            ElseIf I = 1 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_2).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_2).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_2).Visible = True
            ElseIf I = 1 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_2).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_2).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_2).Visible = True
            ElseIf I = 1 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_2).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_2).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_2).Visible = True
            ElseIf I = 1 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_2).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_2).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_2).Visible = True
            ElseIf I = 2 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_3).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_3).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_3).Visible = True
            ElseIf I = 2 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_3).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_3).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_3).Visible = True
            ElseIf I = 2 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_3).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_3).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_3).Visible = True
            ElseIf I = 2 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_3).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_3).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_3).Visible = True
            ElseIf I = 2 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_3).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_3).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_3).Visible = True
            ElseIf I = 3 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_4).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_4).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_4).Visible = True
            ElseIf I = 3 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_4).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_4).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_4).Visible = True
            ElseIf I = 3 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_4).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_4).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_4).Visible = True
            ElseIf I = 3 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_4).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_4).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_4).Visible = True
            ElseIf I = 3 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_4).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_4).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_4).Visible = True
            ElseIf I = 4 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_5).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_5).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_5).Visible = True
            ElseIf I = 4 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_5).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_5).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_5).Visible = True
            ElseIf I = 4 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_5).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_5).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_5).Visible = True
            ElseIf I = 4 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_5).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_5).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_5).Visible = True
            ElseIf I = 4 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_5).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_5).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_5).Visible = True
            ElseIf I = 5 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_6).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_6).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_6).Visible = True
            ElseIf I = 5 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_6).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_6).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_6).Visible = True
            ElseIf I = 5 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_6).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_6).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_6).Visible = True
            ElseIf I = 5 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_6).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_6).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_6).Visible = True
            ElseIf I = 5 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_6).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_6).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_6).Visible = True
            ElseIf I = 6 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_7).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_7).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_7).Visible = True
            ElseIf I = 6 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_7).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_7).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_7).Visible = True
            ElseIf I = 6 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_7).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_7).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_7).Visible = True
            ElseIf I = 6 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_7).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_7).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_7).Visible = True
            ElseIf I = 6 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_7).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_7).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_7).Visible = True
            ElseIf I = 7 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_8).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_8).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_8).Visible = True
            ElseIf I = 7 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_8).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_8).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_8).Visible = True
            ElseIf I = 7 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_8).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_8).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_8).Visible = True
            ElseIf I = 7 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_8).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_8).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_8).Visible = True
            ElseIf I = 7 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_8).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_8).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_8).Visible = True
            ElseIf I = 8 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_9).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_9).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_9).Visible = True
            ElseIf I = 8 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_9).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_9).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_9).Visible = True
            ElseIf I = 8 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_9).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_9).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_9).Visible = True
            ElseIf I = 8 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_9).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_9).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_9).Visible = True
            ElseIf I = 8 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_9).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_9).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_9).Visible = True
            ElseIf I = 9 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_10).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_10).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_10).Visible = True
            ElseIf I = 9 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_10).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_10).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_10).Visible = True
            ElseIf I = 9 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_10).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_10).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_10).Visible = True
            ElseIf I = 9 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_10).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_10).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_10).Visible = True
            ElseIf I = 9 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_10).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_10).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_10).Visible = True
            ElseIf I = 10 And TempParamNO = 1 Then
                ' Rows 10 to 14 fill positions 11 to 15, the last five sub-columns of each
                ' parameter.
                KpGridV1.Grid.Columns(GrdTag_Param1_11).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_11).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_11).Visible = True
            ElseIf I = 10 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_11).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_11).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_11).Visible = True
            ElseIf I = 10 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_11).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_11).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_11).Visible = True
            ElseIf I = 10 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_11).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_11).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_11).Visible = True
            ElseIf I = 10 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_11).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_11).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_11).Visible = True
            ElseIf I = 11 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_12).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_12).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_12).Visible = True
            ElseIf I = 11 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_12).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_12).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_12).Visible = True
            ElseIf I = 11 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_12).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_12).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_12).Visible = True
            ElseIf I = 11 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_12).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_12).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_12).Visible = True
            ElseIf I = 11 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_12).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_12).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_12).Visible = True
            ElseIf I = 12 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_13).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_13).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_13).Visible = True
            ElseIf I = 12 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_13).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_13).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_13).Visible = True
            ElseIf I = 12 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_13).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_13).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_13).Visible = True
            ElseIf I = 12 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_13).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_13).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_13).Visible = True
            ElseIf I = 12 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_13).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_13).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_13).Visible = True
            ElseIf I = 13 And TempParamNO = 1 Then
                KpGridV1.Grid.Columns(GrdTag_Param1_14).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_14).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_14).Visible = True
            ElseIf I = 13 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_14).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_14).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_14).Visible = True
            ElseIf I = 13 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_14).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_14).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_14).Visible = True
            ElseIf I = 13 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_14).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_14).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_14).Visible = True
            ElseIf I = 13 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_14).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_14).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_14).Visible = True
            ElseIf I = 14 And TempParamNO = 1 Then
                ' Row 14 is the last row with a target. A sixteenth row of KpGridW1 has no
                ' sub-column left to fill.
                KpGridV1.Grid.Columns(GrdTag_Param1_15).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_15).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param1_15).Visible = True
            ElseIf I = 14 And TempParamNO = 2 Then
                KpGridV1.Grid.Columns(GrdTag_Param2_15).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_15).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param2_15).Visible = True
            ElseIf I = 14 And TempParamNO = 3 Then
                KpGridV1.Grid.Columns(GrdTag_Param3_15).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_15).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param3_15).Visible = True
            ElseIf I = 14 And TempParamNO = 4 Then
                KpGridV1.Grid.Columns(GrdTag_Param4_15).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_15).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param4_15).Visible = True
            ElseIf I = 14 And TempParamNO = 5 Then
                KpGridV1.Grid.Columns(GrdTag_Param5_15).Name = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_15).Tag = KpGridW1.Grid.Rows(I).Cells(1).Value
                KpGridV1.Grid.Columns(GrdTag_Param5_15).Visible = True
            End If

        Next I

        ' Clearing to zero before resizing removes every row from an earlier call. This matters
        ' when the new count equals the old one, since setting the same RowCount again would keep
        ' the old rows with their old names, widths and visibility.
        KpGridV2.Grid.RowCount = 0
        ' KpGridV2 gets one row per KpGridV1 column, hidden columns included. This keeps row J
        ' describing column J, so a KpGridV2 row index can be used directly as a KpGridV1 column
        ' index.
        KpGridV2.Grid.RowCount = KpGridV1.Grid.ColumnCount
        For J = 0 To KpGridV1.Grid.ColumnCount - 1
            ' Both branches write the same name and width and differ only in row visibility.
            ' Hidden columns still get a filled row, which keeps the index alignment and carries
            ' their widths along.
            If KpGridV1.Grid.Columns(J).Visible = True Then
                KpGridV2.Grid.Rows(J).Cells(0).Value = KpGridV1.Grid.Columns(J).Name
                KpGridV2.Grid.Rows(J).Visible = True
                ' The width shown is the value after saved GridNo 2 rows were applied. It
                ' therefore matches the stored configuration wherever a row existed, and 150
                ' elsewhere.
                KpGridV2.Grid.Rows(J).Cells(1).Value = KpGridV1.Grid.Columns(J).Width
            Else
                KpGridV2.Grid.Rows(J).Cells(0).Value = KpGridV1.Grid.Columns(J).Name
                KpGridV2.Grid.Rows(J).Visible = False
                KpGridV2.Grid.Rows(J).Cells(1).Value = KpGridV1.Grid.Columns(J).Width
            End If
        Next J

        ' grdCal runs only after KpGridV2 holds its final names, widths and row visibility, so
        ' anything it reads from that grid sees the results of this call.
        grdCal()

        ' Focus moves to the settings grid once it is fully built.
        KpGridV2.Focus()
    End Sub

End Class
