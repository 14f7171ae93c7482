' Builds the parameter-entry layouts for three grids: opening stock (KpGridV1), inward (KpGridV3)
' and outward (KpGridV5). It also mirrors the opening grid's columns into a settings list in
' KpGridV2. ParameterGridConfig works in fixed stages: it sizes, names and tags each grid's
' columns, then reads saved widths, header heights and font settings from the columnconfig table,
' applies one font to all six grids, and finally sets column visibility from the inventory
' parameter settings in ConfInventoryVij. The form-level fontSize and fontType values are filled
' during the database pass and read by the font step, so that order must hold. The grdCal routines
' are called only after every width, font, visibility and list change is in place.
Imports System.Convert
Imports BarcodeLib.Barcode
Imports System.Drawing.Printing

Partial Public Class frmColumnConfig
    Inherits Form

    ''' <summary>
    ''' Visibility and the KpGridV2 list are rebuilt in full on each call. Every column is first
    ''' hidden and then reopened from the current settings, and the list is cleared before it is
    ''' refilled, so calling this again after a settings change does not leave columns from the
    ''' earlier layout showing.
    ''' </summary>
    Public Sub ParameterGridConfig()
        ' Setting ColumnCount first gives the grid enough columns for every GrdTag_P_Opn_ index
        ' used below. Each such index must be less than P_Opn_tmpGrdIndex, or the Columns(...)
        ' lookup throws. The opening grid has no Date, ListPrice, Discount, Markup or Price
        ' columns, unlike the inward and outward grids.
        KpGridV1.Grid.ColumnCount = P_Opn_tmpGrdIndex
        ' These names are the labels later copied into cell 0 of the KpGridV2 list. Both the
        ' manual and the system barcode columns are named "UBC", so two list rows carry the same
        ' text and can only be told apart by their position.
        KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN_Manual).Name = "UBC"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Batch).Name = "Batch Name"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_ManufDate).Name = "Mfg. Date"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_ExpDate).Name = "Expiry"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Name = "Param 1"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Name = "Param 2"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param3).Name = "Param 3"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param4).Name = "Param 4"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param5).Name = "Param 5"
        ' Main Qty is the one column that stays visible in every configuration, as the visibility
        ' section further down shows.
        KpGridV1.Grid.Columns(GrdTag_P_Opn_MainQty).Name = "Main Qty"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_AltQty).Name = "Alt Qty"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SubQty).Name = "Sub Qty"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_MRP).Name = "MRP"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice1).Name = "Sale Price 1"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice2).Name = "Sale Price 2"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice3).Name = "Sale Price 3"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Supplier).Name = "Supplier Name"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Amount).Name = "Amount"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Narration).Name = "Narration"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_LOTNo).Name = "LOT No"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN).Name = "UBC"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_TrackingNo).Name = "Tracking No"

        ' The inward grid adds Date, ListPrice, Discount, Markup and Price columns to the opening
        ' set. Its indexes are bounded by P_In_tmpGrdIndex in the same way.
        KpGridV3.Grid.ColumnCount = P_In_tmpGrdIndex
        KpGridV3.Grid.Columns(GrdTag_P_In_BCN_Manual).Name = "UBC"
        KpGridV3.Grid.Columns(GrdTag_P_In_Batch).Name = "Batch Name"
        KpGridV3.Grid.Columns(GrdTag_P_In_ManufDate).Name = "Mfg. Date"
        KpGridV3.Grid.Columns(GrdTag_P_In_ExpDate).Name = "Expiry"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Name = "Param 1"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Name = "Param 2"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param3).Name = "Param 3"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param4).Name = "Param 4"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param5).Name = "Param 5"
        KpGridV3.Grid.Columns(GrdTag_P_In_Date).Name = "Date"
        KpGridV3.Grid.Columns(GrdTag_P_In_MainQty).Name = "Main Qty"
        KpGridV3.Grid.Columns(GrdTag_P_In_AltQty).Name = "Alt Qty"
        KpGridV3.Grid.Columns(GrdTag_P_In_SubQty).Name = "Sub Qty"
        KpGridV3.Grid.Columns(GrdTag_P_In_MRP).Name = "MRP"
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice1).Name = "Sale Price 1"
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice2).Name = "Sale Price 2"
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice3).Name = "Sale Price 3"
        KpGridV3.Grid.Columns(GrdTag_P_In_ListPrice).Name = "ListPrice"
        KpGridV3.Grid.Columns(GrdTag_P_In_Discount).Name = "Discount"
        KpGridV3.Grid.Columns(GrdTag_P_In_Markup).Name = "Markup"
        KpGridV3.Grid.Columns(GrdTag_P_In_Price).Name = "Price"
        KpGridV3.Grid.Columns(GrdTag_P_In_Amount).Name = "Amount"
        KpGridV3.Grid.Columns(GrdTag_P_In_Supplier).Name = "Supplier Name"
        KpGridV3.Grid.Columns(GrdTag_P_In_Narration).Name = "Narration"
        KpGridV3.Grid.Columns(GrdTag_P_In_LOTNo).Name = "LOT No"
        KpGridV3.Grid.Columns(GrdTag_P_In_BCN).Name = "UBC"
        KpGridV3.Grid.Columns(GrdTag_P_In_TrackingNo).Name = "Tracking No"

        ' The outward grid has the same extra columns as the inward one but no Sale Price columns.
        ' For that reason the sale price visibility block below touches only the opening and
        ' inward grids.
        KpGridV5.Grid.ColumnCount = P_Out_tmpGrdIndex
        KpGridV5.Grid.Columns(GrdTag_P_Out_BCN_Manual).Name = "UBC"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Batch).Name = "Batch Name"
        KpGridV5.Grid.Columns(GrdTag_P_Out_ManufDate).Name = "Mfg. Date"
        KpGridV5.Grid.Columns(GrdTag_P_Out_ExpDate).Name = "Expiry"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Name = "Param 1"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Name = "Param 2"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param3).Name = "Param 3"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param4).Name = "Param 4"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param5).Name = "Param 5"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Date).Name = "Date"
        KpGridV5.Grid.Columns(GrdTag_P_Out_MainQty).Name = "Main Qty"
        KpGridV5.Grid.Columns(GrdTag_P_Out_AltQty).Name = "Alt Qty"
        KpGridV5.Grid.Columns(GrdTag_P_Out_SubQty).Name = "Sub Qty"
        KpGridV5.Grid.Columns(GrdTag_P_Out_MRP).Name = "MRP"
        KpGridV5.Grid.Columns(GrdTag_P_Out_ListPrice).Name = "ListPrice"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Discount).Name = "Discount"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Markup).Name = "Markup"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Price).Name = "Price"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Amount).Name = "Amount"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Supplier).Name = "Supplier Name"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Narration).Name = "Narration"
        KpGridV5.Grid.Columns(GrdTag_P_Out_LOTNo).Name = "LOT No"
        KpGridV5.Grid.Columns(GrdTag_P_Out_BCN).Name = "UBC"
        KpGridV5.Grid.Columns(GrdTag_P_Out_TrackingNo).Name = "Tracking No"

        ' Each Tag here holds the text name of the index constant for its column. A column can
        ' therefore be identified by its Tag even where display names repeat, as with the two
        ' "UBC" columns.
        KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN_Manual).Tag = "GrdTag_P_Opn_BCN_Manual"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Batch).Tag = "GrdTag_P_Opn_Batch"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_ManufDate).Tag = "GrdTag_P_Opn_ManufDate"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_ExpDate).Tag = "GrdTag_P_Opn_ExpDate"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Tag = "GrdTag_P_Opn_Param1"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Tag = "GrdTag_P_Opn_Param2"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param3).Tag = "GrdTag_P_Opn_Param3"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param4).Tag = "GrdTag_P_Opn_Param4"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param5).Tag = "GrdTag_P_Opn_Param5"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_MainQty).Tag = "GrdTag_P_Opn_MainQty"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_AltQty).Tag = "GrdTag_P_Opn_AltQty"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SubQty).Tag = "GrdTag_P_Opn_SubQty"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_MRP).Tag = "GrdTag_P_Opn_MRP"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice1).Tag = "GrdTag_P_Opn_SalePrice1"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice2).Tag = "GrdTag_P_Opn_SalePrice2"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice3).Tag = "GrdTag_P_Opn_SalePrice3"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Amount).Tag = "GrdTag_P_Opn_Amount"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Supplier).Tag = "GrdTag_P_Opn_Supplier"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Narration).Tag = "GrdTag_P_Opn_Narration"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_LOTNo).Tag = "GrdTag_P_Opn_LOTNo"
        KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN).Tag = "GrdTag_P_Opn_BCN"

        ' Inward grid tags follow the same pattern, including its extra Date, ListPrice, Discount,
        ' Markup and Price columns.
        KpGridV3.Grid.Columns(GrdTag_P_In_BCN_Manual).Tag = "GrdTag_P_In_BCN_Manual"
        KpGridV3.Grid.Columns(GrdTag_P_In_Batch).Tag = "GrdTag_P_In_Batch"
        KpGridV3.Grid.Columns(GrdTag_P_In_ManufDate).Tag = "GrdTag_P_In_ManufDate"
        KpGridV3.Grid.Columns(GrdTag_P_In_ExpDate).Tag = "GrdTag_P_In_ExpDate"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Tag = "GrdTag_P_In_Param1"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Tag = "GrdTag_P_In_Param2"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param3).Tag = "GrdTag_P_In_Param3"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param4).Tag = "GrdTag_P_In_Param4"
        KpGridV3.Grid.Columns(GrdTag_P_In_Param5).Tag = "GrdTag_P_In_Param5"
        KpGridV3.Grid.Columns(GrdTag_P_In_Date).Tag = "GrdTag_P_In_Date"
        KpGridV3.Grid.Columns(GrdTag_P_In_MainQty).Tag = "GrdTag_P_In_MainQty"
        KpGridV3.Grid.Columns(GrdTag_P_In_AltQty).Tag = "GrdTag_P_In_AltQty"
        KpGridV3.Grid.Columns(GrdTag_P_In_SubQty).Tag = "GrdTag_P_In_SubQty"
        KpGridV3.Grid.Columns(GrdTag_P_In_MRP).Tag = "GrdTag_P_In_MRP"
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice1).Tag = "GrdTag_P_In_SalePrice1"
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice2).Tag = "GrdTag_P_In_SalePrice2"
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice3).Tag = "GrdTag_P_In_SalePrice3"
        KpGridV3.Grid.Columns(GrdTag_P_In_ListPrice).Tag = "GrdTag_P_In_ListPrice"
        KpGridV3.Grid.Columns(GrdTag_P_In_Discount).Tag = "GrdTag_P_In_Discount"
        KpGridV3.Grid.Columns(GrdTag_P_In_Markup).Tag = "GrdTag_P_In_Markup"
        KpGridV3.Grid.Columns(GrdTag_P_In_Price).Tag = "GrdTag_P_In_Price"
        KpGridV3.Grid.Columns(GrdTag_P_In_Amount).Tag = "GrdTag_P_In_Amount"
        KpGridV3.Grid.Columns(GrdTag_P_In_Supplier).Tag = "GrdTag_P_In_Supplier"
        KpGridV3.Grid.Columns(GrdTag_P_In_Narration).Tag = "GrdTag_P_In_Narration"
        KpGridV3.Grid.Columns(GrdTag_P_In_LOTNo).Tag = "GrdTag_P_In_LOTNo"
        KpGridV3.Grid.Columns(GrdTag_P_In_BCN).Tag = "GrdTag_P_In_BCN"

        ' Outward grid tags follow the same pattern, with no Sale Price entries because that grid
        ' has no such columns.
        KpGridV5.Grid.Columns(GrdTag_P_Out_BCN_Manual).Tag = "GrdTag_P_Out_BCN_Manual"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Batch).Tag = "GrdTag_P_Out_Batch"
        KpGridV5.Grid.Columns(GrdTag_P_Out_ManufDate).Tag = "GrdTag_P_Out_ManufDate"
        KpGridV5.Grid.Columns(GrdTag_P_Out_ExpDate).Tag = "GrdTag_P_Out_ExpDate"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Tag = "GrdTag_P_Out_Param1"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Tag = "GrdTag_P_Out_Param2"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param3).Tag = "GrdTag_P_Out_Param3"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param4).Tag = "GrdTag_P_Out_Param4"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param5).Tag = "GrdTag_P_Out_Param5"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Date).Tag = "GrdTag_P_Out_Date"
        KpGridV5.Grid.Columns(GrdTag_P_Out_MainQty).Tag = "GrdTag_P_Out_MainQty"
        KpGridV5.Grid.Columns(GrdTag_P_Out_AltQty).Tag = "GrdTag_P_Out_AltQty"
        KpGridV5.Grid.Columns(GrdTag_P_Out_SubQty).Tag = "GrdTag_P_Out_SubQty"
        KpGridV5.Grid.Columns(GrdTag_P_Out_MRP).Tag = "GrdTag_P_Out_MRP"
        KpGridV5.Grid.Columns(GrdTag_P_Out_ListPrice).Tag = "GrdTag_P_Out_ListPrice"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Discount).Tag = "GrdTag_P_Out_Discount"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Markup).Tag = "GrdTag_P_Out_Markup"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Price).Tag = "GrdTag_P_Out_Price"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Amount).Tag = "GrdTag_P_Out_Amount"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Supplier).Tag = "GrdTag_P_Out_Supplier"
        KpGridV5.Grid.Columns(GrdTag_P_Out_Narration).Tag = "GrdTag_P_Out_Narration"
        KpGridV5.Grid.Columns(GrdTag_P_Out_LOTNo).Tag = "GrdTag_P_Out_LOTNo"
        KpGridV5.Grid.Columns(GrdTag_P_Out_BCN).Tag = "GrdTag_P_Out_BCN"
        KpGridV5.Grid.Columns(GrdTag_P_Out_TrackingNo).Name = "Tracking No"

        Dim I As Integer, J As Integer
        Dim rsLoad As ADODB.Recordset, rsLoad1 As ADODB.Recordset
        Dim rsLoad2 As ADODB.Recordset
        Dim iRet As Integer

        rsLoad = New ADODB.Recordset
        ' Each columnconfig row for the given type is one of two kinds. It is either a special
        ' setting, recognised by its tagname, or a per-column width keyed by srno. The width field
        ' carries the numeric value for both kinds.
        rsLoad = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_Opn'", 1)
        ' The loop stops at EOF. A type with no rows leaves every width, header height and font
        ' value as it was before the call.
        Do Until rsLoad.EOF
            If rsLoad.Fields("tagname").Value = "Grid_Width_Opn" Then
                ' Val turns the stored value into a number, so a value with no leading digits
                ' becomes 0 instead of raising an error. The same number is shown in the text box
                ' and applied to the grid, so the editor starts from the saved setting.
                txtOpnGridWith.TextBox1.Text = Val(rsLoad.Fields("width").Value)
                KpGridV1.Grid.Width = Val(rsLoad.Fields("width").Value)
            ElseIf rsLoad.Fields("tagname").Value = "Grid_Header_Height_Opn" Then
                ' Header height uses the same width field; only the tagname distinguishes it from
                ' a column width.
                txtOpnGridH.TextBox1.Text = Val(rsLoad.Fields("width").Value)
                KpGridV1.Grid.ColumnHeadersHeight = Val(rsLoad.Fields("width").Value)
            ElseIf rsLoad.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Grid_Font_Size and Grid_Font_Type may appear under any of the three types. The
                ' Opn, In and Out queries run in that order, so the last one read wins. For
                ' example, a size of 9 under Parameter_Opn and 10 under Parameter_Out leaves
                ' fontSize at 10.
                fontSize = Val(rsLoad.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(rsLoad.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(rsLoad.Fields("width").Value)
            ElseIf rsLoad.Fields("tagname").Value = "Grid_Font_Type" Then
                ' Code 0 means bold and 1 means regular. Any other code leaves fontType with
                ' whatever value it held before this row was read.
                If Val(rsLoad.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(rsLoad.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                ' Any tagname not matched above is treated as a column width row. srno is used
                ' directly as the column index, so it must lie between 0 and ColumnCount - 1. A
                ' stored srno of 3 with width 120 sets column 3 of the opening grid to 120.
                J = rsLoad.Fields("srno").Value
                KpGridV1.Grid.Columns(J).Width = Val(rsLoad.Fields("width").Value)
            End If

            rsLoad.MoveNext()
        Loop

        rsLoad1 = New ADODB.Recordset
        ' Same row handling as the opening pass, applied to the inward grid with its own width and
        ' header-height tag names.
        rsLoad1 = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        Do Until rsLoad1.EOF
            If rsLoad1.Fields("tagname").Value = "Grid_Width_In" Then
                txtInGridWith.TextBox1.Text = Val(rsLoad1.Fields("width").Value)
                KpGridV3.Width = Val(rsLoad1.Fields("width").Value)
            ElseIf rsLoad1.Fields("tagname").Value = "Grid_Header_Height_In" Then
                txtInGridH.TextBox1.Text = Val(rsLoad1.Fields("width").Value)
                ' Inward header height, held in the width field just like the opening grid's.
                KpGridV3.Grid.ColumnHeadersHeight = Val(rsLoad1.Fields("width").Value)
            ElseIf rsLoad1.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A font size row here overrides any read in the opening pass, and may itself be
                ' overridden by the outward pass.
                fontSize = Val(rsLoad1.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(rsLoad1.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(rsLoad1.Fields("width").Value)
            ElseIf rsLoad1.Fields("tagname").Value = "Grid_Font_Type" Then
                ' Same 0 for bold and 1 for regular coding as the opening pass.
                If Val(rsLoad1.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(rsLoad1.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                ' srno indexes the inward grid's columns here, so it must be below
                ' P_In_tmpGrdIndex.
                J = rsLoad1.Fields("srno").Value
                KpGridV3.Grid.Columns(J).Width = Val(rsLoad1.Fields("width").Value)
            End If

            rsLoad1.MoveNext()
        Loop

        rsLoad2 = New ADODB.Recordset
        ' The outward pass is the last of the three, so its font size and font type rows take
        ' precedence over both earlier passes.
        rsLoad2 = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_Out'", 1)
        Do Until rsLoad2.EOF
            If rsLoad2.Fields("tagname").Value = "Grid_Width_Out" Then
                txtOutGridWith.TextBox1.Text = Val(rsLoad2.Fields("width").Value)
                KpGridV5.Grid.Width = Val(rsLoad2.Fields("width").Value)
            ElseIf rsLoad2.Fields("tagname").Value = "Grid_Header_Height_Out" Then
                ' Outward header height, read from the width field like the others.
                txtOutGridH.TextBox1.Text = Val(rsLoad2.Fields("width").Value)
                KpGridV5.Grid.ColumnHeadersHeight = Val(rsLoad2.Fields("width").Value)
            ElseIf rsLoad2.Fields("tagname").Value = "Grid_Font_Size" Then
                fontSize = Val(rsLoad2.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(rsLoad2.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(rsLoad2.Fields("width").Value)
            ElseIf rsLoad2.Fields("tagname").Value = "Grid_Font_Type" Then
                ' Same font type coding; a value other than 0 or 1 keeps the type set by the
                ' earlier passes.
                If Val(rsLoad2.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(rsLoad2.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                J = rsLoad2.Fields("srno").Value
                ' srno indexes the outward grid's columns and must be below P_Out_tmpGrdIndex.
                KpGridV5.Grid.Columns(J).Width = Val(rsLoad2.Fields("width").Value)
            End If

            rsLoad2.MoveNext()
        Loop
        ' The list control shows the font type as it stands after all three passes, so the user
        ' sees the value actually applied below.
        KpListDefault1.ListBox1.Text = fontType
        KpListDefault1.TextBox1.Text = fontType

        ' One font is applied to all six grids, including KpGridV2, KpGridV4 and KpGridV6, which
        ' get no column setup here. If fontType is neither "BOLD" nor "REGULAR", no grid font is
        ' changed. fontSize must be above zero at this point, since the Font constructor rejects a
        ' size of zero or less.
        If fontType = "BOLD" Then
            KpGridV1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV2.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)

            KpGridV3.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV4.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)

            KpGridV5.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV6.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
        ElseIf fontType = "REGULAR" Then
            ' Regular style, with the same size and face, for all six grids.
            KpGridV1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV2.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)

            KpGridV3.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV4.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)

            KpGridV5.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV6.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
        End If

        'Header Link
        KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN_Manual).Visible = False
        ' Every column starts hidden except Main Qty. All later checks only ever set Visible to
        ' True, so a column ends up shown if any setting calls for it and hidden otherwise.
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Batch).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_ManufDate).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_ExpDate).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Param5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_MainQty).Visible = True
        KpGridV1.Grid.Columns(GrdTag_P_Opn_AltQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SubQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_MRP).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Amount).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Supplier).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_Narration).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_LOTNo).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN).Visible = False
        ' Tracking No is hidden here and reopened just below when tracking numbers are kept.
        KpGridV1.Grid.Columns(GrdTag_P_Opn_TrackingNo).Visible = False

        ' The inward grid is reset the same way, including its Date, pricing and discount columns.
        KpGridV3.Grid.Columns(GrdTag_P_In_BCN_Manual).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Batch).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_ManufDate).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_ExpDate).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Param3).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Param4).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Param5).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Date).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_MainQty).Visible = True
        KpGridV3.Grid.Columns(GrdTag_P_In_AltQty).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_SubQty).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_MRP).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice1).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice2).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice3).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_ListPrice).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Discount).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Markup).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Price).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Amount).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Supplier).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_Narration).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_LOTNo).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_BCN).Visible = False
        KpGridV3.Grid.Columns(GrdTag_P_In_TrackingNo).Visible = False

        ' The outward grid is reset the same way before the settings are applied.
        KpGridV5.Grid.Columns(GrdTag_P_Out_BCN_Manual).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Batch).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_ManufDate).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_ExpDate).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param3).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param4).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Param5).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Date).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_MainQty).Visible = True
        KpGridV5.Grid.Columns(GrdTag_P_Out_AltQty).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_SubQty).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_MRP).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_ListPrice).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Discount).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Markup).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Price).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Amount).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Supplier).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_Narration).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_LOTNo).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_BCN).Visible = False
        KpGridV5.Grid.Columns(GrdTag_P_Out_TrackingNo).Visible = False

        'Check TrakingNo
        If ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
            ' Tracking numbers apply to all three grids alike.
            KpGridV1.Grid.Columns(GrdTag_P_Opn_TrackingNo).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_TrackingNo).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_TrackingNo).Visible = True
        End If

        ' Barcode columns are considered only when barcodes are maintained at all. Within that,
        ' the parameter type chooses between barcode columns (UBC) and batch columns (BatchWise),
        ' never both.
        If ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = ParaType.UBC Then
                ' Manual mode shows the manual barcode column. System and Both show only the
                ' system barcode column, so in Both mode the manual column stays hidden.
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = BarcodeMode.Manual Then
                    KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN_Manual).Visible = True
                    KpGridV3.Grid.Columns(GrdTag_P_In_BCN_Manual).Visible = True
                    KpGridV5.Grid.Columns(GrdTag_P_Out_BCN_Manual).Visible = True
                ElseIf ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = BarcodeMode.System Then
                    KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN).Visible = True
                    KpGridV3.Grid.Columns(GrdTag_P_In_BCN).Visible = True
                    KpGridV5.Grid.Columns(GrdTag_P_Out_BCN).Visible = True
                ElseIf ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = BarcodeMode.Both Then
                    KpGridV1.Grid.Columns(GrdTag_P_Opn_BCN).Visible = True
                    KpGridV3.Grid.Columns(GrdTag_P_In_BCN).Visible = True
                    KpGridV5.Grid.Columns(GrdTag_P_Out_BCN).Visible = True
                End If
            ElseIf ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = ParaType.BatchWise Then
                ' Batch-wise tracking always shows Batch Name in all three grids; the manufacture
                ' and expiry dates each follow their own flag.
                KpGridV1.Grid.Columns(GrdTag_P_Opn_Batch).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_Batch).Visible = True
                KpGridV5.Grid.Columns(GrdTag_P_Out_Batch).Visible = True
                ' Manufacture date is reachable only through the batch-wise branch, so under UBC
                ' mode it stays hidden even if this flag is set.
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then
                    KpGridV1.Grid.Columns(GrdTag_P_Opn_ManufDate).Visible = True
                    KpGridV3.Grid.Columns(GrdTag_P_In_ManufDate).Visible = True
                    KpGridV5.Grid.Columns(GrdTag_P_Out_ManufDate).Visible = True
                End If
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then
                    KpGridV1.Grid.Columns(GrdTag_P_Opn_ExpDate).Visible = True
                    KpGridV3.Grid.Columns(GrdTag_P_In_ExpDate).Visible = True
                    KpGridV5.Grid.Columns(GrdTag_P_Out_ExpDate).Visible = True
                End If
            End If
        End If

        ' NumberofParameter opens that many Param columns, counting from Param 1 upward, in all
        ' three grids. For example, 3 shows Param 1 to Param 3 and leaves Param 4 and 5 hidden. A
        ' value of 0, or any value above 5, shows none.
        iRet = ConfInventoryVij.udtInvParameterDet.NumberofParameter
        If iRet = 1 Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Visible = True
        ElseIf iRet = 2 Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Visible = True
        ElseIf iRet = 3 Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param3).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param3).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param3).Visible = True
        ElseIf iRet = 4 Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param3).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param4).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param3).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param4).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param3).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param4).Visible = True
        ElseIf iRet = 5 Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param1).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param2).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param3).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param4).Visible = True
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Param5).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param1).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param2).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param3).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param4).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Param5).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param1).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param2).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param3).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param4).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Param5).Visible = True
        End If

        ' Alternate-unit quantity applies to all three grids.
        If ConfInventoryVij.AltUnit = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_AltQty).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_AltQty).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_AltQty).Visible = True
        End If

        ' Sub-unit quantity applies to all three grids.
        If ConfInventoryVij.SubUnit = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_SubQty).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_SubQty).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_SubQty).Visible = True
        End If

        ' Only the inward and outward grids have a Date column, so date-wise tracking leaves the
        ' opening grid unchanged.
        If ConfInventoryVij.udtInvParameterDet.MaintainDateWise = True Then
            KpGridV3.Grid.Columns(GrdTag_P_In_Date).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Date).Visible = True
        End If

        ' MRP shows in all three grids when maintained.
        If ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_MRP).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_MRP).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_MRP).Visible = True
        End If

        ' LOT No shows in all three grids when lot numbers are maintained.
        If ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_LOTNo).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_LOTNo).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_LOTNo).Visible = True
        End If

        ' Narration shows in all three grids when maintained.
        If ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Narration).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Narration).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Narration).Visible = True
        End If

        ' Supplier Name shows in all three grids when supplier details are maintained.
        If ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Supplier).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Supplier).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Supplier).Visible = True
        End If

        ' Row-wise pricing shows only Amount in the opening grid, which has no Price column. In
        ' the inward and outward grids it shows both Price and Amount.
        If ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
            KpGridV1.Grid.Columns(GrdTag_P_Opn_Amount).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Price).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_Amount).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Price).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Amount).Visible = True
        End If

        ' Sale price columns exist only in the opening and inward grids. NumberofPriceFld opens
        ' that many, counting from Sale Price 1 upward, and a value outside 1 to 3 shows none.
        If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice2).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P_Opn_SalePrice3).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice2).Visible = True
                KpGridV3.Grid.Columns(GrdTag_P_In_SalePrice3).Visible = True
            End If
        End If

        ' ListPrice is shared by the discount and markup features. It shows when either one is on,
        ' so disabling one does not hide it while the other remains on.
        If ConfInventoryVij.udtInvParameterDet.MaintainDiscount = True Then
            KpGridV3.Grid.Columns(GrdTag_P_In_Discount).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Discount).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_ListPrice).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_ListPrice).Visible = True
        End If

        ' Markup reopens ListPrice as well; setting it visible twice has no further effect.
        If ConfInventoryVij.udtInvParameterDet.MaintainMarkup = True Then
            KpGridV3.Grid.Columns(GrdTag_P_In_Markup).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_Markup).Visible = True
            KpGridV3.Grid.Columns(GrdTag_P_In_ListPrice).Visible = True
            KpGridV5.Grid.Columns(GrdTag_P_Out_ListPrice).Visible = True
        End If

        ' Gives the opening grid 30 blank rows, set after all column changes are finished.
        KpGridV1.Grid.RowCount = 30
        ' Clearing to 0 before setting the count discards any rows from an earlier call. The list
        ' is then rebuilt with one fresh row per opening-grid column, so row positions match
        ' column indexes.
        KpGridV2.Grid.RowCount = 0
        KpGridV2.Grid.RowCount = KpGridV1.Grid.ColumnCount
        For I = 0 To KpGridV1.Grid.ColumnCount - 1
            If KpGridV1.Grid.Columns(I).Visible = True Then
                KpGridV2.Grid.Rows(I).Cells(0).Value = KpGridV1.Grid.Columns(I).Name
                KpGridV2.Grid.Rows(I).Visible = True
                KpGridV2.Grid.Rows(I).Cells(1).Value = KpGridV1.Grid.Columns(I).Width
            Else
                KpGridV2.Grid.Rows(I).Cells(0).Value = KpGridV1.Grid.Columns(I).Name
                KpGridV2.Grid.Rows(I).Visible = False
                KpGridV2.Grid.Rows(I).Cells(1).Value = KpGridV1.Grid.Columns(I).Width
            End If
        Next
        ' grdCal, grdCal1 and grdCal2 run last, after all widths, fonts, visibility flags and list
        ' rows are settled.
        grdCal()

        grdCal1()
        grdCal2()
    End Sub
End Class
