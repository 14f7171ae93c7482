' Sets up three serial-number grids, KpGridV1, KpGridV3 and KpGridV5, whose index constants carry
' the prefixes S_Opn, S_In and S_Out. It first creates and names their columns, then applies saved
' sizes and font settings read from the columnconfig table. After that it shows only the columns
' that the serial-number settings in GlobalConstant.ConfInventoryVij switch on. The order matters:
' columns must exist before names, tags and widths are set, and every optional column is hidden
' before the feature flags turn the needed ones back on. The fields fontSize and fontType are
' shared by the three database passes, so the last matching row read wins. KpGridV2 is then filled
' as a list of KpGridV1's columns, and grdCal, grdCal1 and grdCal2 run last on the finished
' layout.
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    Sub SerailGridConfig()
        ' Setting ColumnCount first gives the grid its columns, so every GrdTag_S_Opn_* index used
        ' below must be less than S_Opn_tmpGrdIndex or the Columns(...) lookup fails. Columns are
        ' addressed by constant, not by order of these lines, so their on-screen order follows the
        ' constants' values.
        KpGridV1.Grid.ColumnCount = S_Opn_tmpGrdIndex
        ' These Name strings are also what KpGridV2 lists, one per row, at the end of this method,
        ' so renaming a column here changes that list as well.
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SerialNum).Name = "Serial Number"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SerialDate).Name = "Date Receive"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_MainQty).Name = "Main Qty"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_AltQty).Name = "Alt Qty"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SubQty).Name = "Sub Qty"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_MRP).Name = "MRP"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice1).Name = "Sale Price 1"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice2).Name = "Sale Price 2"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice3).Name = "Sale Price 3"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Supplier).Name = "Supplier Name"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc1).Name = "Description 1"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc2).Name = "Description 2"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc3).Name = "Description 3"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc4).Name = "Description 4"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc5).Name = "Description 5"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc6).Name = "Description 6"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc7).Name = "Description 7"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc8).Name = "Description 8"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc9).Name = "Description 9"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc10).Name = "Description 10"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc11).Name = "Description 11"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc12).Name = "Description 12"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc13).Name = "Description 13"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc14).Name = "Description 14"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc15).Name = "Description 15"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc16).Name = "Description 16"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc17).Name = "Description 17"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc18).Name = "Description 18"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc19).Name = "Description 19"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc20).Name = "Description 20"
        ' Config of Serial Number Entry Grid
        KpGridV3.Grid.ColumnCount = S_In_tmpGrdIndex
        ' The In grid repeats the Opn layout but adds ListPrice, Discount, Markup, Price and
        ' Amount. It is sized by S_In_tmpGrdIndex, and every GrdTag_S_In_* constant must fall
        ' below that count.
        KpGridV3.Grid.Columns(GrdTag_S_In_SerialNum).Name = "Serial Number"
        KpGridV3.Grid.Columns(GrdTag_S_In_SerialDate).Name = "Date Receive"
        KpGridV3.Grid.Columns(GrdTag_S_In_MainQty).Name = "Main Qty"
        KpGridV3.Grid.Columns(GrdTag_S_In_AltQty).Name = "Alt Qty"
        KpGridV3.Grid.Columns(GrdTag_S_In_SubQty).Name = "Sub Qty"
        KpGridV3.Grid.Columns(GrdTag_S_In_MRP).Name = "MRP"
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice1).Name = "Sale Price 1"
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice2).Name = "Sale Price 2"
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice3).Name = "Sale Price 3"
        KpGridV3.Grid.Columns(GrdTag_S_In_ListPrice).Name = "List Price"
        KpGridV3.Grid.Columns(GrdTag_S_In_Discount).Name = "Discount"
        KpGridV3.Grid.Columns(GrdTag_S_In_Markup).Name = "Markup"
        KpGridV3.Grid.Columns(GrdTag_S_In_Price).Name = "Price"
        KpGridV3.Grid.Columns(GrdTag_S_In_Amount).Name = "Amount"
        KpGridV3.Grid.Columns(GrdTag_S_In_Supplier).Name = "Supplier Name"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc1).Name = "Description 1"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc2).Name = "Description 2"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc3).Name = "Description 3"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc4).Name = "Description 4"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc5).Name = "Description 5"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc6).Name = "Description 6"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc7).Name = "Description 7"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc8).Name = "Description 8"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc9).Name = "Description 9"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc10).Name = "Description 10"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc11).Name = "Description 11"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc12).Name = "Description 12"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc13).Name = "Description 13"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc14).Name = "Description 14"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc15).Name = "Description 15"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc16).Name = "Description 16"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc17).Name = "Description 17"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc18).Name = "Description 18"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc19).Name = "Description 19"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc20).Name = "Description 20"
        ' Config of Serial Number Entry Grid
        KpGridV5.Grid.ColumnCount = S_Out_tmpGrdIndex
        ' The Out grid has no SalePrice columns, only ListPrice, Discount, Markup, Price and
        ' Amount after MRP. It is sized by S_Out_tmpGrdIndex, which must exceed every
        ' GrdTag_S_Out_* index used here.
        KpGridV5.Grid.Columns(GrdTag_S_Out_SerialNum).Name = "Serial Number"
        KpGridV5.Grid.Columns(GrdTag_S_Out_SerialDate).Name = "Date Receive"
        KpGridV5.Grid.Columns(GrdTag_S_Out_MainQty).Name = "Main Qty"
        KpGridV5.Grid.Columns(GrdTag_S_Out_AltQty).Name = "Alt Qty"
        KpGridV5.Grid.Columns(GrdTag_S_Out_SubQty).Name = "Sub Qty"
        KpGridV5.Grid.Columns(GrdTag_S_Out_MRP).Name = "MRP"
        KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Name = "List Price"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Discount).Name = "Discount"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Markup).Name = "Markup"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Price).Name = "Price"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Amount).Name = "Amount"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Supplier).Name = "Supplier Name"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc1).Name = "Description 1"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc2).Name = "Description 2"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc3).Name = "Description 3"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc4).Name = "Description 4"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc5).Name = "Description 5"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc6).Name = "Description 6"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc7).Name = "Description 7"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc8).Name = "Description 8"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc9).Name = "Description 9"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc10).Name = "Description 10"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc11).Name = "Description 11"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc12).Name = "Description 12"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc13).Name = "Description 13"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc14).Name = "Description 14"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc15).Name = "Description 15"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc16).Name = "Description 16"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc17).Name = "Description 17"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc18).Name = "Description 18"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc19).Name = "Description 19"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc20).Name = "Description 20"
        ' TAg Names for Serial Number 
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SerialNum).Tag = "GrdTag_S_Opn_SerialNum"
        ' Each column's Tag holds the name of its own index constant as plain text, so a column
        ' can be picked out by that string instead of by its position.
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SerialDate).Tag = "GrdTag_S_Opn_SerialDate"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_MainQty).Tag = "GrdTag_S_Opn_MainQty"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_AltQty).Tag = "GrdTag_S_Opn_AltQty"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SubQty).Tag = "GrdTag_S_Opn_SubQty"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_MRP).Tag = "GrdTag_S_Opn_MRP"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice1).Tag = "GrdTag_S_Opn_SalePrice1"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice2).Tag = "GrdTag_S_Opn_SalePrice2"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice3).Tag = "GrdTag_S_Opn_SalePrice3"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Supplier).Tag = "GrdTag_S_Opn_Supplier"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc1).Tag = "GrdTag_S_Opn_Desc1"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc2).Tag = "GrdTag_S_Opn_Desc2"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc3).Tag = "GrdTag_S_Opn_Desc3"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc4).Tag = "GrdTag_S_Opn_Desc4"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc5).Tag = "GrdTag_S_Opn_Desc5"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc6).Tag = "GrdTag_S_Opn_Desc6"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc7).Tag = "GrdTag_S_Opn_Desc7"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc8).Tag = "GrdTag_S_Opn_Desc8"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc9).Tag = "GrdTag_S_Opn_Desc9"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc10).Tag = "GrdTag_S_Opn_Desc10"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc11).Tag = "GrdTag_S_Opn_Desc11"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc12).Tag = "GrdTag_S_Opn_Desc12"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc13).Tag = "GrdTag_S_Opn_Desc13"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc14).Tag = "GrdTag_S_Opn_Desc14"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc15).Tag = "GrdTag_S_Opn_Desc15"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc16).Tag = "GrdTag_S_Opn_Desc16"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc17).Tag = "GrdTag_S_Opn_Desc17"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc18).Tag = "GrdTag_S_Opn_Desc18"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc19).Tag = "GrdTag_S_Opn_Desc19"
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc20).Tag = "GrdTag_S_Opn_Desc20"

        ' The In tags copy the S_In constant names letter for letter, matching the Opn pattern
        ' above.
        KpGridV3.Grid.Columns(GrdTag_S_In_SerialNum).Tag = "GrdTag_S_In_SerialNum"
        KpGridV3.Grid.Columns(GrdTag_S_In_SerialDate).Tag = "GrdTag_S_In_SerialDate"
        KpGridV3.Grid.Columns(GrdTag_S_In_MainQty).Tag = "GrdTag_S_In_MainQty"
        KpGridV3.Grid.Columns(GrdTag_S_In_AltQty).Tag = "GrdTag_S_In_AltQty"
        KpGridV3.Grid.Columns(GrdTag_S_In_SubQty).Tag = "GrdTag_S_In_SubQty"
        KpGridV3.Grid.Columns(GrdTag_S_In_MRP).Tag = "GrdTag_S_In_MRP"
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice1).Tag = "GrdTag_S_In_SalePrice1"
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice2).Tag = "GrdTag_S_In_SalePrice2"
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice3).Tag = "GrdTag_S_In_SalePrice3"
        KpGridV3.Grid.Columns(GrdTag_S_In_ListPrice).Tag = "GrdTag_S_In_ListPrice"
        KpGridV3.Grid.Columns(GrdTag_S_In_Discount).Tag = "GrdTag_S_In_Discount"
        KpGridV3.Grid.Columns(GrdTag_S_In_Markup).Tag = "GrdTag_S_In_Markup"
        KpGridV3.Grid.Columns(GrdTag_S_In_Price).Tag = "GrdTag_S_In_Price"
        KpGridV3.Grid.Columns(GrdTag_S_In_Amount).Tag = "GrdTag_S_In_Amount"
        KpGridV3.Grid.Columns(GrdTag_S_In_Supplier).Tag = "GrdTag_S_In_Supplier"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc1).Tag = "GrdTag_S_In_Desc1"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc2).Tag = "GrdTag_S_In_Desc2"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc3).Tag = "GrdTag_S_In_Desc3"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc4).Tag = "GrdTag_S_In_Desc4"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc5).Tag = "GrdTag_S_In_Desc5"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc6).Tag = "GrdTag_S_In_Desc6"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc7).Tag = "GrdTag_S_In_Desc7"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc8).Tag = "GrdTag_S_In_Desc8"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc9).Tag = "GrdTag_S_In_Desc9"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc10).Tag = "GrdTag_S_In_Desc10"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc11).Tag = "GrdTag_S_In_Desc11"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc12).Tag = "GrdTag_S_In_Desc12"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc13).Tag = "GrdTag_S_In_Desc13"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc14).Tag = "GrdTag_S_In_Desc14"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc15).Tag = "GrdTag_S_In_Desc15"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc16).Tag = "GrdTag_S_In_Desc16"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc17).Tag = "GrdTag_S_In_Desc17"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc18).Tag = "GrdTag_S_In_Desc18"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc19).Tag = "GrdTag_S_In_Desc19"
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc20).Tag = "GrdTag_S_In_Desc20"

        ' The Out tag strings are exactly as written: most use lowercase "out", while the
        ' ListPrice through Amount tags use "Out". Any string comparison against these Tag values
        ' has to use the same casing.
        KpGridV5.Grid.Columns(GrdTag_S_Out_SerialNum).Tag = "GrdTag_S_out_SerialNum"
        KpGridV5.Grid.Columns(GrdTag_S_Out_SerialDate).Tag = "GrdTag_S_out_SerialDate"
        KpGridV5.Grid.Columns(GrdTag_S_Out_MainQty).Tag = "GrdTag_S_out_MainQty"
        KpGridV5.Grid.Columns(GrdTag_S_Out_AltQty).Tag = "GrdTag_S_out_AltQty"
        KpGridV5.Grid.Columns(GrdTag_S_Out_SubQty).Tag = "GrdTag_S_out_SubQty"
        KpGridV5.Grid.Columns(GrdTag_S_Out_MRP).Tag = "GrdTag_S_out_MRP"
        KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Tag = "GrdTag_S_Out_ListPrice"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Discount).Tag = "GrdTag_S_Out_Discount"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Markup).Tag = "GrdTag_S_Out_Markup"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Price).Tag = "GrdTag_S_Out_Price"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Amount).Tag = "GrdTag_S_Out_Amount"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Supplier).Tag = "GrdTag_S_out_Supplier"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc1).Tag = "GrdTag_S_out_Desc1"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc2).Tag = "GrdTag_S_out_Desc2"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc3).Tag = "GrdTag_S_out_Desc3"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc4).Tag = "GrdTag_S_out_Desc4"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc5).Tag = "GrdTag_S_out_Desc5"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc6).Tag = "GrdTag_S_out_Desc6"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc7).Tag = "GrdTag_S_out_Desc7"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc8).Tag = "GrdTag_S_out_Desc8"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc9).Tag = "GrdTag_S_out_Desc9"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc10).Tag = "GrdTag_S_out_Desc10"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc11).Tag = "GrdTag_S_out_Desc11"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc12).Tag = "GrdTag_S_out_Desc12"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc13).Tag = "GrdTag_S_out_Desc13"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc14).Tag = "GrdTag_S_out_Desc14"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc15).Tag = "GrdTag_S_out_Desc15"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc16).Tag = "GrdTag_S_out_Desc16"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc17).Tag = "GrdTag_S_out_Desc17"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc18).Tag = "GrdTag_S_out_Desc18"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc19).Tag = "GrdTag_S_out_Desc19"
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc20).Tag = "GrdTag_S_out_Desc20"
        ' Loads the saved layout rows for the Opn grid. Every setting sits in the width field,
        ' whether it is a pixel width, a header height, a font size or a font-type code. The
        ' tagname field decides which one it is, and srno is read only for plain column rows.
        Dim recodeSet As ADODB.Recordset
        recodeSet = New ADODB.Recordset
        recodeSet = GlobalConstant.C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='SerialNo_Opn'", 1)
        ' Reads rows until EOF. An empty result skips the loop and leaves the grid with whatever
        ' widths it already had.
        While recodeSet.EOF = False
            ' Val takes the leading number from the field's text, so "450" gives 450 and "450px"
            ' also gives 450. The same number is shown in the settings textbox and applied as the
            ' grid's width.
            If recodeSet.Fields("tagname").Value = "Grid_Width_Opn" Then
                txtOpnGridWith.TextBox1.Text = Val(recodeSet.Fields("width").Value)
                KpGridV1.Grid.Width = Val(recodeSet.Fields("width").Value)
            ElseIf recodeSet.Fields("tagname").Value = "Grid_Header_Height_Opn" Then
                ' The header height is also stored in the width field. For example, a stored "30"
                ' shows 30 in txtOpnGridH and sets ColumnHeadersHeight to 30.
                txtOpnGridH.TextBox1.Text = Val(recodeSet.Fields("width").Value)
                KpGridV1.Grid.ColumnHeadersHeight = Val(recodeSet.Fields("width").Value)
            ElseIf recodeSet.Fields("tagname").Value = "Grid_Font_Size" Then
                ' The font size is stored in the fontSize field rather than applied here, because
                ' all three passes may carry a Grid_Font_Size row. A later pass overwrites an
                ' earlier one, so with rows in all three the SerialNo_Out value is used. Both the
                ' list part and the textbox part of txtGridSize show the value.
                fontSize = Val(recodeSet.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(recodeSet.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(recodeSet.Fields("width").Value)
            ElseIf recodeSet.Fields("tagname").Value = "Grid_Font_Type" Then
                ' The font type is a code in the width field: 0 selects BOLD and 1 selects
                ' REGULAR. Any other number leaves fontType as it was before this row.
                If Val(recodeSet.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(recodeSet.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                ' Any tagname not matched above is treated as a column row, where srno is the
                ' column index and width is the column's width. For example, a row with srno 3 and
                ' width "80" sets KpGridV1 column 3 to 80. The srno must lie between 0 and
                ' ColumnCount - 1, or the Columns lookup throws.
                Dim IndexNo As Integer
                ' srno is assigned to an Integer, so its value must convert to a whole number for
                ' this line to succeed.
                IndexNo = recodeSet.Fields("srno").Value
                KpGridV1.Grid.Columns(IndexNo).Width = Val(recodeSet.Fields("width").Value)
            End If
            ' MoveNext is what lets the loop end, since it advances the recordset until EOF turns
            ' true.
            recodeSet.MoveNext()
        End While
        Dim recodeSet1 As ADODB.Recordset
        recodeSet1 = New ADODB.Recordset
        ' Runs the same pass for the In grid, keyed by type SerialNo_In, with the tags
        ' Grid_Width_In and Grid_Header_Height_In. Font rows found here replace values taken in
        ' the Opn pass.
        recodeSet1 = GlobalConstant.C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='SerialNo_In'", 1)
        While recodeSet1.EOF = False
            If recodeSet1.Fields("tagname").Value = "Grid_Width_In" Then
                ' The value is shown in txtInGridWith and applied as KpGridV3's width, read
                ' through Val as in the Opn pass.
                txtInGridWith.TextBox1.Text = Val(recodeSet1.Fields("width").Value)
                KpGridV3.Grid.Width = Val(recodeSet1.Fields("width").Value)
            ElseIf recodeSet1.Fields("tagname").Value = "Grid_Header_Height_In" Then
                txtInGridH.TextBox1.Text = Val(recodeSet1.Fields("width").Value)
                KpGridV3.Grid.ColumnHeadersHeight = Val(recodeSet1.Fields("width").Value)
            ElseIf recodeSet1.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A Grid_Font_Size row in this pass overwrites the size read in the Opn pass.
                fontSize = Val(recodeSet1.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(recodeSet1.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(recodeSet1.Fields("width").Value)
            ElseIf recodeSet1.Fields("tagname").Value = "Grid_Font_Type" Then
                ' Uses the same code as before: 0 gives BOLD, 1 gives REGULAR, and other values
                ' leave the current fontType in place.
                If Val(recodeSet1.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(recodeSet1.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                Dim IndexNo As Integer
                IndexNo = recodeSet1.Fields("srno").Value
                ' Here srno indexes KpGridV3, so the same srno number can refer to a different
                ' column than in the Opn pass.
                KpGridV3.Grid.Columns(IndexNo).Width = Val(recodeSet1.Fields("width").Value)
            End If
            recodeSet1.MoveNext()
        End While
        Dim recodeSet2 As ADODB.Recordset
        recodeSet2 = New ADODB.Recordset
        ' Third pass, for the Out grid. Because it runs last, its font rows decide fontSize and
        ' fontType whenever they are present.
        recodeSet2 = GlobalConstant.C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='SerialNo_Out'", 1)
        While recodeSet2.EOF = False
            If recodeSet2.Fields("tagname").Value = "Grid_Width_Out" Then
                ' The Out grid width is shown in txtOutGridWith and applied to KpGridV5.
                txtOutGridWith.TextBox1.Text = Val(recodeSet2.Fields("width").Value)
                KpGridV5.Grid.Width = Val(recodeSet2.Fields("width").Value)
            ElseIf recodeSet2.Fields("tagname").Value = "Grid_Header_Height_Out" Then
                txtOutGridH.TextBox1.Text = Val(recodeSet2.Fields("width").Value)
                KpGridV5.Grid.ColumnHeadersHeight = Val(recodeSet2.Fields("width").Value)
            ElseIf recodeSet2.Fields("tagname").Value = "Grid_Font_Size" Then
                fontSize = Val(recodeSet2.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(recodeSet2.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(recodeSet2.Fields("width").Value)
            ElseIf recodeSet2.Fields("tagname").Value = "Grid_Font_Type" Then
                If Val(recodeSet2.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(recodeSet2.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                Dim IndexNo As Integer
                IndexNo = recodeSet2.Fields("srno").Value
                ' Column rows in this pass set widths on KpGridV5, and srno must be within its
                ' column range.
                KpGridV5.Grid.Columns(IndexNo).Width = Val(recodeSet2.Fields("width").Value)
            End If
            recodeSet2.MoveNext()
        End While
        ' KpListDefault1 is filled only after all three passes, so it shows the final fontType, or
        ' its earlier value if no Grid_Font_Type row was found.
        KpListDefault1.ListBox1.Text = fontType
        KpListDefault1.TextBox1.Text = fontType
        ' The font is applied to all six grids, including KpGridV2, KpGridV4 and KpGridV6, which
        ' get no other setup in this method. If fontType is neither BOLD nor REGULAR, no font is
        ' set at all. fontSize must be greater than zero, because the Font constructor throws on a
        ' zero or negative size.
        If fontType = "BOLD" Then
            KpGridV1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV2.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV3.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV4.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV5.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV6.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)

        ElseIf fontType = "REGULAR" Then
            KpGridV1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV2.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV3.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV4.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV5.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV6.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
        End If
        ' Visible False To Select Column
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SerialDate).Visible = False
        ' Every optional column of KpGridV1 is hidden first, and the settings checks further down
        ' switch back on only what the configuration needs. The serial-number and main-quantity
        ' columns are never hidden here, so they always stay visible. This hiding must run before
        ' those checks, or it would undo them.
        KpGridV1.Grid.Columns(GrdTag_S_Opn_AltQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SubQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_MRP).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Supplier).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc16).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc17).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc18).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc19).Visible = False
        KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc20).Visible = False

        ' Visible false to select column
        KpGridV3.Grid.Columns(GrdTag_S_In_SerialDate).Visible = False
        ' For the In grid this also hides ListPrice, Discount, Markup, Price and Amount. Only the
        ' discount and markup flags below bring them back.
        KpGridV3.Grid.Columns(GrdTag_S_In_AltQty).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_SubQty).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_MRP).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice1).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice2).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice3).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_ListPrice).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Discount).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Markup).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Price).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Amount).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Supplier).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc1).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc2).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc3).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc4).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc5).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc6).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc7).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc8).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc9).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc10).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc11).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc12).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc13).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc14).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc15).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc16).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc17).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc18).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc19).Visible = False
        KpGridV3.Grid.Columns(GrdTag_S_In_Desc20).Visible = False

        ' Visible false to select column start
        KpGridV5.Grid.Columns(GrdTag_S_Out_SerialDate).Visible = False
        ' The Out grid hides its price and amount columns the same way. Here ListPrice can be
        ' brought back by the sale-price settings as well as by the discount and markup flags.
        KpGridV5.Grid.Columns(GrdTag_S_Out_AltQty).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_SubQty).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_MRP).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Discount).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Markup).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Price).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Amount).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Supplier).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc1).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc2).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc3).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc4).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc5).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc6).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc7).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc8).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc9).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc10).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc11).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc12).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc13).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc14).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc15).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc16).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc17).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc18).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc19).Visible = False
        KpGridV5.Grid.Columns(GrdTag_S_Out_Desc20).Visible = False

        ' Visible True To Select Column
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DateSrnoReceive Then
            KpGridV1.Grid.Columns(GrdTag_S_Opn_SerialDate).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_SerialDate).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_SerialDate).Visible = True
        End If

        ' When alternate and sub quantities are maintained, exactly one of them is shown: AltQty
        ' when AltUnit is set, and SubQty otherwise. When MaintainAltSubQty is off, both stay
        ' hidden.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty Then
            If GlobalConstant.ConfInventoryVij.AltUnit Then
                KpGridV1.Grid.Columns(GrdTag_S_Opn_AltQty).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_AltQty).Visible = True
                KpGridV5.Grid.Columns(GrdTag_S_Out_AltQty).Visible = True
            End If
            If Not GlobalConstant.ConfInventoryVij.AltUnit Then
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SubQty).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SubQty).Visible = True
                KpGridV5.Grid.Columns(GrdTag_S_Out_SubQty).Visible = True
            End If
        End If
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainMRP Then
            KpGridV1.Grid.Columns(GrdTag_S_Opn_MRP).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_MRP).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_MRP).Visible = True
        End If
        ' NumberofPriceFld decides how many sale-price columns the Opn and In grids show. A value
        ' of 2 shows SalePrice1 and SalePrice2, and 3 shows all three. Any value other than 1, 2
        ' or 3 shows none. For each of those three values, the Out grid shows its ListPrice
        ' column.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice Then
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice1).Visible = True
                KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice2).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice2).Visible = True
                KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_S_Opn_SalePrice3).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice2).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_SalePrice3).Visible = True
                KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Visible = True
            End If
        End If
        ' Grid item wise discount
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount Then
            ' Item-wise discount shows the list price, discount, price and amount columns in the
            ' In and Out grids. The Opn grid has none of these columns and is left unchanged.
            KpGridV3.Grid.Columns(GrdTag_S_In_ListPrice).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Discount).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Discount).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Price).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Amount).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Price).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Amount).Visible = True
        End If
        ' Grid Item wise markup
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup Then
            ' Item-wise markup shows the same list price, price and amount columns as the discount
            ' flag, plus Markup. With both flags on, Discount and Markup both appear next to one
            ' shared set of price columns.
            KpGridV3.Grid.Columns(GrdTag_S_In_ListPrice).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Markup).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_ListPrice).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Markup).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Price).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Amount).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Price).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Amount).Visible = True
        End If
        ' Supplier Name is shown in all three grids only when the supplier name is maintained;
        ' otherwise it stays hidden.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainNameofSupplier Then
            KpGridV1.Grid.Columns(GrdTag_S_Opn_Supplier).Visible = True
            KpGridV3.Grid.Columns(GrdTag_S_In_Supplier).Visible = True
            KpGridV5.Grid.Columns(GrdTag_S_Out_Supplier).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainDescription Then
            ' DescriptionNumber N shows Desc1 through DescN by adding an offset to Desc1, which
            ' requires the twenty description indices to be consecutive in each grid. For N = 3,
            ' the loop shows Desc1 + 0, Desc1 + 1 and Desc1 + 2. For N = 0, the range 0 to -1 is
            ' empty and no descriptions are shown. N must not exceed 20, so the offsets stay
            ' inside the description columns.
            For IndexNo As Integer = 0 To (GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber - 1)
                KpGridV1.Grid.Columns(GrdTag_S_Opn_Desc1 + IndexNo).Visible = True
                KpGridV3.Grid.Columns(GrdTag_S_In_Desc1 + IndexNo).Visible = True
                KpGridV5.Grid.Columns(GrdTag_S_Out_Desc1 + IndexNo).Visible = True
            Next
        End If
        ' KpGridV2 gets one row per KpGridV1 column, so row K describes column K. KpGridV2 must
        ' already have at least two columns for the Cells(0) and Cells(1) writes below.
        KpGridV2.Grid.RowCount = KpGridV1.Grid.ColumnCount
        For K As Integer = 0 To KpGridV1.Grid.ColumnCount - 1
            ' Both branches write the same name and width; only the row's visibility differs,
            ' mirroring the column's. For example, if DateSrnoReceive is off, the SerialDate row
            ' still holds "Date Receive" and the width loaded from the database, but the row is
            ' hidden. A hidden column keeps its loaded width, so cell 1 shows that width, not
            ' zero.
            If KpGridV1.Grid.Columns(K).Visible = True Then
                KpGridV2.Grid.Rows(K).Cells(0).Value = KpGridV1.Grid.Columns(K).Name
                KpGridV2.Grid.Rows(K).Visible = True
                KpGridV2.Grid.Rows(K).Cells(1).Value = KpGridV1.Grid.Columns(K).Width
            Else
                KpGridV2.Grid.Rows(K).Cells(0).Value = KpGridV1.Grid.Columns(K).Name
                KpGridV2.Grid.Rows(K).Visible = False
                KpGridV2.Grid.Rows(K).Cells(1).Value = KpGridV1.Grid.Columns(K).Width
            End If
        Next
        ' grdCal, grdCal1 and grdCal2 are called only after the names, widths, fonts and
        ' visibility of all three grids are final.
        grdCal()
        grdCal1()
        grdCal2()
    End Sub
End Class
