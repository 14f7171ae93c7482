' Sets up three batch grids, KpGridV1, KpGridV3 and KpGridV5, which match the columnconfig types
' Batch_Opn, Batch_In and Batch_Out, and then mirrors KpGridV1's column list into KpGridV2.
' BatchGridConfig first fixes each grid's column count, then gives every column a display Name and
' a Tag holding the text of its index constant. Next it reads each type's saved rows to apply grid
' width, header height, per-column widths and the shared fontSize and fontType fields, and sets
' that font on all six grids. It then hides every optional column and shows again only those that
' the ConfInventoryVij settings enable. Last it fills KpGridV2 with one row per KpGridV1 column
' and calls grdCal, grdCal1 and grdCal2, in that order, once all widths and visibility are in
' place.
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order inside this method matters: each ColumnCount must be set before any Columns(index)
    ''' access on that grid, and names, widths and visibility must all be final before KpGridV2
    ''' copies them and the grdCal methods run.
    ''' </summary>
    Sub BatchGridConfig()
        ' Every GrdTag_B_Opn_* constant used below must be lower than B_Opn_tmpGrdIndex; a
        ' constant equal to or above it makes Columns(index) fail, because this count is the only
        ' place the column collection is sized.
        KpGridV1.Grid.ColumnCount = B_Opn_tmpGrdIndex
        ' The Name strings matter beyond this grid: the copy loop at the end writes them into
        ' KpGridV2 as row labels, so renaming a column here changes what KpGridV2 shows.
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Name).Name = "Batch Number"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufDate).Name = "Mfg. Date"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ExpDate).Name = "Exp. Date"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_MRP).Name = "MRP"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice1).Name = "Sale Price 1"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice2).Name = "Sale Price 2"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice3).Name = "Sale Price 3"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_MainQty).Name = "Main Qty."
        KpGridV1.Grid.Columns(GrdTag_B_Opn_AltQty).Name = "Alt Qty."
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SubQty).Name = "Sub Qty."
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Amount).Name = "Amount"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufactureName).Name = "ManufactureName"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SupplierName).Name = "SupplierName"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Narr).Name = "Narration"
        ' The code later shows description columns by adding an offset to GrdTag_B_Opn_Desc1, so
        ' Desc1 to Desc20 must stay at consecutive ascending indices for that to hit the right
        ' columns.
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc1).Name = "Desc1"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc2).Name = "Desc2"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc3).Name = "Desc3"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc4).Name = "Desc4"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc5).Name = "Desc5"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc6).Name = "Desc6"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc7).Name = "Desc7"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc8).Name = "Desc8"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc9).Name = "Desc9"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc10).Name = "Desc10"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc11).Name = "Desc11"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc12).Name = "Desc12"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc13).Name = "Desc13"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc14).Name = "Desc14"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc15).Name = "Desc15"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc16).Name = "Desc16"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc17).Name = "Desc17"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc18).Name = "Desc18"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc19).Name = "Desc19"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc20).Name = "Desc20"


        ' KpGridV3 has a "Method" column (GrdTag_B_In_Reff) and List Price, Discount, Markup and
        ' Price columns that KpGridV1 lacks, so its count B_In_tmpGrdIndex is sized on its own
        ' constants.
        KpGridV3.Grid.ColumnCount = B_In_tmpGrdIndex
        ' No later step sets Visible on the Reff column, so it keeps whatever visibility the grid
        ' gives it by default, just as the Name and Main Qty. columns do.
        KpGridV3.Grid.Columns(GrdTag_B_In_Reff).Name = "Method"
        KpGridV3.Grid.Columns(GrdTag_B_In_Name).Name = "Batch Number"
        KpGridV3.Grid.Columns(GrdTag_B_In_ManufDate).Name = "Mfg. Date"
        KpGridV3.Grid.Columns(GrdTag_B_In_ExpDate).Name = "Exp. Date"
        KpGridV3.Grid.Columns(GrdTag_B_In_MRP).Name = "MRP"
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice1).Name = "Sale Price 1"
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice2).Name = "Sale Price 2"
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice3).Name = "Sale Price 3"
        KpGridV3.Grid.Columns(GrdTag_B_In_MainQty).Name = "Main Qty."
        KpGridV3.Grid.Columns(GrdTag_B_In_AltQty).Name = "Alt Qty."
        KpGridV3.Grid.Columns(GrdTag_B_In_SubQty).Name = "Sub Qty."
        KpGridV3.Grid.Columns(GrdTag_B_In_ListPrice).Name = "List Price"
        KpGridV3.Grid.Columns(GrdTag_B_In_Discount).Name = "Discount"
        KpGridV3.Grid.Columns(GrdTag_B_In_Markup).Name = "Markup"
        KpGridV3.Grid.Columns(GrdTag_B_In_Price).Name = "Price"
        KpGridV3.Grid.Columns(GrdTag_B_In_Amount).Name = "Amount"
        KpGridV3.Grid.Columns(GrdTag_B_In_ManufactureName).Name = "ManufactureName"
        KpGridV3.Grid.Columns(GrdTag_B_In_SupplierName).Name = "SupplierName"
        KpGridV3.Grid.Columns(GrdTag_B_In_Narr).Name = "Narration"
        ' As in KpGridV1, these Desc constants must be consecutive from GrdTag_B_In_Desc1, because
        ' the description loop below reaches them as GrdTag_B_In_Desc1 + i.
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc1).Name = "Desc1"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc2).Name = "Desc2"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc3).Name = "Desc3"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc4).Name = "Desc4"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc5).Name = "Desc5"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc6).Name = "Desc6"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc7).Name = "Desc7"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc8).Name = "Desc8"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc9).Name = "Desc9"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc10).Name = "Desc10"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc11).Name = "Desc11"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc12).Name = "Desc12"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc13).Name = "Desc13"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc14).Name = "Desc14"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc15).Name = "Desc15"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc16).Name = "Desc16"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc17).Name = "Desc17"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc18).Name = "Desc18"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc19).Name = "Desc19"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc20).Name = "Desc20"


        ' KpGridV5 has no Sale Price columns, which is why the sale-price visibility block further
        ' down touches only KpGridV1 and KpGridV3.
        KpGridV5.Grid.ColumnCount = B_Out_tmpGrdIndex
        ' The Reff column of KpGridV5 is labelled "Method" like KpGridV3's and, likewise, is never
        ' hidden by this method.
        KpGridV5.Grid.Columns(GrdTag_B_Out_Reff).Name = "Method"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Name).Name = "Batch Number"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ManufDate).Name = "Mfg. Date"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ExpDate).Name = "Exp. Date"
        KpGridV5.Grid.Columns(GrdTag_B_Out_MRP).Name = "MRP"
        KpGridV5.Grid.Columns(GrdTag_B_Out_MainQty).Name = "Main Qty."
        KpGridV5.Grid.Columns(GrdTag_B_Out_AltQty).Name = "Alt Qty."
        KpGridV5.Grid.Columns(GrdTag_B_Out_SubQty).Name = "Sub Qty."
        KpGridV5.Grid.Columns(GrdTag_B_Out_ListPrice).Name = "List Price"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Discount).Name = "Discount"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Markup).Name = "Markup"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Price).Name = "Price"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Amount).Name = "Amount"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ManufactureName).Name = "ManufactureName"
        KpGridV5.Grid.Columns(GrdTag_B_Out_SupplierName).Name = "SupplierName"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Narr).Name = "Narration"
        ' The same consecutive-index rule applies here, since the description loop uses
        ' GrdTag_B_Out_Desc1 + i.
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc1).Name = "Desc1"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc2).Name = "Desc2"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc3).Name = "Desc3"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc4).Name = "Desc4"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc5).Name = "Desc5"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc6).Name = "Desc6"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc7).Name = "Desc7"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc8).Name = "Desc8"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc9).Name = "Desc9"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc10).Name = "Desc10"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc11).Name = "Desc11"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc12).Name = "Desc12"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc13).Name = "Desc13"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc14).Name = "Desc14"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc15).Name = "Desc15"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc16).Name = "Desc16"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc17).Name = "Desc17"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc18).Name = "Desc18"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc19).Name = "Desc19"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc20).Name = "Desc20"

        'Batch_Opn
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Name).Tag = "GrdTag_B_Opn_Name"
        ' Each Tag holds the constant's own name as text, separate from the display Name; KpGridV1
        ' has no Reff column, so its tag list starts at the batch name.
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufDate).Tag = "GrdTag_B_Opn_ManufDate"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ExpDate).Tag = "GrdTag_B_Opn_ExpDate"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_MRP).Tag = "GrdTag_B_Opn_MRP"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice1).Tag = "GrdTag_B_Opn_SalePrice1"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice2).Tag = "GrdTag_B_Opn_SalePrice2"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice3).Tag = "GrdTag_B_Opn_SalePrice3"
        ' The Tag lines follow a slightly different order from the naming block (Amount before the
        ' quantities), which is harmless because each line goes by its index constant and not by
        ' position.
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Amount).Tag = "GrdTag_B_Opn_Amount"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_MainQty).Tag = "GrdTag_B_Opn_MainQty"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_AltQty).Tag = "GrdTag_B_Opn_AltQty"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SubQty).Tag = "GrdTag_B_Opn_SubQty"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufactureName).Tag = "GrdTag_B_Opn_ManufactureName"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SupplierName).Tag = "GrdTag_B_Opn_SupplierName"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Narr).Tag = "GrdTag_B_Opn_Narr"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc1).Tag = "GrdTag_B_Opn_Desc1"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc2).Tag = "GrdTag_B_Opn_Desc2"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc3).Tag = "GrdTag_B_Opn_Desc3"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc4).Tag = "GrdTag_B_Opn_Desc4"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc5).Tag = "GrdTag_B_Opn_Desc5"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc6).Tag = "GrdTag_B_Opn_Desc6"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc7).Tag = "GrdTag_B_Opn_Desc7"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc8).Tag = "GrdTag_B_Opn_Desc8"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc9).Tag = "GrdTag_B_Opn_Desc9"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc10).Tag = "GrdTag_B_Opn_Desc10"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc11).Tag = "GrdTag_B_Opn_Desc11"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc12).Tag = "GrdTag_B_Opn_Desc12"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc13).Tag = "GrdTag_B_Opn_Desc13"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc14).Tag = "GrdTag_B_Opn_Desc14"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc15).Tag = "GrdTag_B_Opn_Desc15"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc16).Tag = "GrdTag_B_Opn_Desc16"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc17).Tag = "GrdTag_B_Opn_Desc17"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc18).Tag = "GrdTag_B_Opn_Desc18"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc19).Tag = "GrdTag_B_Opn_Desc19"
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc20).Tag = "GrdTag_B_Opn_Desc20"

        'Batch_In
        KpGridV3.Grid.Columns(GrdTag_B_In_Reff).Tag = "GrdTag_B_In_Reff"
        ' Unlike KpGridV1, KpGridV3 tags its Reff column too, so all of its columns get a Tag.
        KpGridV3.Grid.Columns(GrdTag_B_In_Name).Tag = "GrdTag_B_In_Name"
        KpGridV3.Grid.Columns(GrdTag_B_In_ManufDate).Tag = "GrdTag_B_In_ManufDate"
        KpGridV3.Grid.Columns(GrdTag_B_In_ExpDate).Tag = "GrdTag_B_In_ExpDate"
        KpGridV3.Grid.Columns(GrdTag_B_In_MRP).Tag = "GrdTag_B_In_MRP"
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice1).Tag = "GrdTag_B_In_SalePrice1"
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice2).Tag = "GrdTag_B_In_SalePrice2"
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice3).Tag = "GrdTag_B_In_SalePrice3"
        KpGridV3.Grid.Columns(GrdTag_B_In_MainQty).Tag = "GrdTag_B_In_MainQty"
        KpGridV3.Grid.Columns(GrdTag_B_In_AltQty).Tag = "GrdTag_B_In_AltQty"
        KpGridV3.Grid.Columns(GrdTag_B_In_SubQty).Tag = "GrdTag_B_In_SubQty"
        ' List Price, Discount, Markup and Price are tagged only in the In and Out grids, matching
        ' the columns that exist there.
        KpGridV3.Grid.Columns(GrdTag_B_In_ListPrice).Tag = "GrdTag_B_In_ListPrice"
        KpGridV3.Grid.Columns(GrdTag_B_In_Discount).Tag = "GrdTag_B_In_Discount"
        KpGridV3.Grid.Columns(GrdTag_B_In_Markup).Tag = "GrdTag_B_In_Markup"
        KpGridV3.Grid.Columns(GrdTag_B_In_Price).Tag = "GrdTag_B_In_Price"
        KpGridV3.Grid.Columns(GrdTag_B_In_Amount).Tag = "GrdTag_B_In_Amount"
        KpGridV3.Grid.Columns(GrdTag_B_In_ManufactureName).Tag = "GrdTag_B_In_ManufactureName"
        KpGridV3.Grid.Columns(GrdTag_B_In_SupplierName).Tag = "GrdTag_B_In_SupplierName"
        KpGridV3.Grid.Columns(GrdTag_B_In_Narr).Tag = "GrdTag_B_In_Narr"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc1).Tag = "GrdTag_B_In_Desc1"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc2).Tag = "GrdTag_B_In_Desc2"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc3).Tag = "GrdTag_B_In_Desc3"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc4).Tag = "GrdTag_B_In_Desc4"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc5).Tag = "GrdTag_B_In_Desc5"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc6).Tag = "GrdTag_B_In_Desc6"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc7).Tag = "GrdTag_B_In_Desc7"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc8).Tag = "GrdTag_B_In_Desc8"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc9).Tag = "GrdTag_B_In_Desc9"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc10).Tag = "GrdTag_B_In_Desc10"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc11).Tag = "GrdTag_B_In_Desc11"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc12).Tag = "GrdTag_B_In_Desc12"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc13).Tag = "GrdTag_B_In_Desc13"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc14).Tag = "GrdTag_B_In_Desc14"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc15).Tag = "GrdTag_B_In_Desc15"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc16).Tag = "GrdTag_B_In_Desc16"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc17).Tag = "GrdTag_B_In_Desc17"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc18).Tag = "GrdTag_B_In_Desc18"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc19).Tag = "GrdTag_B_In_Desc19"
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc20).Tag = "GrdTag_B_In_Desc20"

        'Batch_Out
        KpGridV5.Grid.Columns(GrdTag_B_Out_Reff).Tag = "GrdTag_B_Out_Reff"
        ' KpGridV5's tag list skips the sale-price constants because that grid never names or
        ' sizes such columns.
        KpGridV5.Grid.Columns(GrdTag_B_Out_Name).Tag = "GrdTag_B_Out_Name"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ManufDate).Tag = "GrdTag_B_Out_ManufDate"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ExpDate).Tag = "GrdTag_B_Out_ExpDate"
        KpGridV5.Grid.Columns(GrdTag_B_Out_MRP).Tag = "GrdTag_B_Out_MRP"
        KpGridV5.Grid.Columns(GrdTag_B_Out_MainQty).Tag = "GrdTag_B_Out_MainQty"
        KpGridV5.Grid.Columns(GrdTag_B_Out_AltQty).Tag = "GrdTag_B_Out_AltQty"
        KpGridV5.Grid.Columns(GrdTag_B_Out_SubQty).Tag = "GrdTag_B_Out_SubQty"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ListPrice).Tag = "GrdTag_B_Out_ListPrice"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Discount).Tag = "GrdTag_B_Out_Discount"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Markup).Tag = "GrdTag_B_Out_Markup"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Price).Tag = "GrdTag_B_Out_Price"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Amount).Tag = "GrdTag_B_Out_Amount"
        KpGridV5.Grid.Columns(GrdTag_B_Out_ManufactureName).Tag = "GrdTag_B_Out_ManufactureName"
        KpGridV5.Grid.Columns(GrdTag_B_Out_SupplierName).Tag = "GrdTag_B_Out_SupplierName"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Narr).Tag = "GrdTag_B_Out_Narr"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc1).Tag = "GrdTag_B_Out_Desc1"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc2).Tag = "GrdTag_B_Out_Desc2"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc3).Tag = "GrdTag_B_Out_Desc3"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc4).Tag = "GrdTag_B_Out_Desc4"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc5).Tag = "GrdTag_B_Out_Desc5"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc6).Tag = "GrdTag_B_Out_Desc6"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc7).Tag = "GrdTag_B_Out_Desc7"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc8).Tag = "GrdTag_B_Out_Desc8"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc9).Tag = "GrdTag_B_Out_Desc9"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc10).Tag = "GrdTag_B_Out_Desc10"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc11).Tag = "GrdTag_B_Out_Desc11"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc12).Tag = "GrdTag_B_Out_Desc12"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc13).Tag = "GrdTag_B_Out_Desc13"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc14).Tag = "GrdTag_B_Out_Desc14"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc15).Tag = "GrdTag_B_Out_Desc15"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc16).Tag = "GrdTag_B_Out_Desc16"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc17).Tag = "GrdTag_B_Out_Desc17"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc18).Tag = "GrdTag_B_Out_Desc18"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc19).Tag = "GrdTag_B_Out_Desc19"
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc20).Tag = "GrdTag_B_Out_Desc20"
        ' i is reused for both the description loop and the KpGridV2 copy loop; idx takes the
        ' column index read from each config row.
        Dim Rs As ADODB.Recordset, Rs1 As ADODB.Recordset, Rs2 As ADODB.Recordset, i As Integer
        Dim idx As Integer
        Rs = New ADODB.Recordset
        ' The width field is overloaded: for the tagnames tested below it holds grid width, header
        ' height, font size or a font-type code, and for any other tagname it is the width of the
        ' column whose index is in srno.
        Rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Batch_Opn'", 1)
        ' Rows are applied in the order the recordset returns them, so if two rows carry the same
        ' tagname or srno, the later row's value is the one that sticks.
        While Not Rs.EOF
            If Rs.Fields("tagname").Value = "Grid_Width_Opn" Then
                ' Val reads the leading number of the field, so "120" and "120px" both give 120
                ' and a non-numeric value gives 0; that Double then becomes text for the box and a
                ' whole number for the width.
                txtOpnGridWith.TextBox1.Text = Val(Rs.Fields("width").Value)
                ' The Double from Val is narrowed implicitly for Width, with VB rounding, so a
                ' stored 150.5 becomes 150 and 151.5 becomes 152.
                KpGridV1.Grid.Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Header_Height_Opn" Then
                txtOpnGridH.TextBox1.Text = Val(Rs.Fields("width").Value)
                ' The same width field holds the header height for this tagname, so a row with
                ' width 30 makes the column headers 30 pixels high.
                KpGridV1.Grid.ColumnHeadersHeight = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Font_Size" Then
                ' fontSize and fontType are shared fields, not locals; since Batch_In and
                ' Batch_Out rows may also set them, the last matching row across all three queries
                ' decides the font.
                fontSize = Val(Rs.Fields("width").Value)
                ' The font size is written to both the ListBox1 and TextBox1 parts of txtGridSize
                ' so the two show the same value.
                txtGridSize.ListBox1.Text = Val(Rs.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Font_Type" Then
                ' Font type is stored as a code: 0 means BOLD and 1 means REGULAR; any other code
                ' leaves fontType as it already was.
                If Val(Rs.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(Rs.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                ' Every unrecognised tagname is taken as a column row: a row with srno 3 and width
                ' 80 sets KpGridV1 column 3 to 80 wide, and an srno outside 0 to ColumnCount - 1
                ' makes Columns(idx) fail.
                idx = Rs.Fields("srno").Value
                KpGridV1.Grid.Columns(idx).Width = Val(Rs.Fields("width").Value)
            End If

            ' Without MoveNext the loop would stay on the first row and never reach EOF.
            Rs.MoveNext()
        End While


        Rs1 = New ADODB.Recordset
        ' The Batch_In rows come through the same query shape, so srno here indexes KpGridV3's
        ' columns, not KpGridV1's.
        Rs1 = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Batch_In'", 1)

        While Not Rs1.EOF
            ' The grid-width and header-height tagnames end in _In here, so a Batch_In row
            ' labelled Grid_Width_Opn would fall through to the column branch.
            If Rs1.Fields("tagname").Value = "Grid_Width_In" Then

                txtInGridWith.TextBox1.Text = Val(Rs1.Fields("width").Value)
                KpGridV3.Grid.Width = Val(Rs1.Fields("width").Value)
            ElseIf Rs1.Fields("tagname").Value = "Grid_Header_Height_In" Then
                txtInGridH.TextBox1.Text = Val(Rs1.Fields("width").Value)
                KpGridV3.Grid.ColumnHeadersHeight = Val(Rs1.Fields("width").Value)
            ElseIf Rs1.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A Grid_Font_Size row under Batch_In overwrites any size already read from the
                ' Batch_Opn rows.
                fontSize = Val(Rs1.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(Rs1.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(Rs1.Fields("width").Value)
            ElseIf Rs1.Fields("tagname").Value = "Grid_Font_Type" Then
                If Val(Rs1.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(Rs1.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                ' As above, srno must be a valid KpGridV3 column index, for example srno 0 resizes
                ' the Method column.
                idx = Rs1.Fields("srno").Value
                KpGridV3.Grid.Columns(idx).Width = Val(Rs1.Fields("width").Value)
            End If
            Rs1.MoveNext()
        End While


        Rs2 = New ADODB.Recordset
        ' Batch_Out is read last, so any font size or font type it holds wins over the two earlier
        ' types.
        Rs2 = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Batch_Out'", 1)

        While Not Rs2.EOF
            ' Tagnames ending in _Out size KpGridV5 and its headers and fill the Out text boxes.
            If Rs2.Fields("tagname").Value = "Grid_Width_Out" Then

                txtOutGridWith.TextBox1.Text = Val(Rs2.Fields("width").Value)
                KpGridV5.Grid.Width = Val(Rs2.Fields("width").Value)
            ElseIf Rs2.Fields("tagname").Value = "Grid_Header_Height_Out" Then
                txtOutGridH.TextBox1.Text = Val(Rs2.Fields("width").Value)
                KpGridV5.Grid.ColumnHeadersHeight = Val(Rs2.Fields("width").Value)
            ElseIf Rs2.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Because this loop runs last, a Grid_Font_Size row here is the value the font
                ' step below uses.
                fontSize = Val(Rs2.Fields("width").Value)
                txtGridSize.ListBox1.Text = Val(Rs2.Fields("width").Value)
                txtGridSize.TextBox1.Text = Val(Rs2.Fields("width").Value)
            ElseIf Rs2.Fields("tagname").Value = "Grid_Font_Type" Then
                If Val(Rs2.Fields("width").Value) = 0 Then
                    fontType = "BOLD"
                ElseIf Val(Rs2.Fields("width").Value) = 1 Then
                    fontType = "REGULAR"
                End If
            Else
                ' Column widths from Batch_Out rows go to KpGridV5, indexed by srno the same way
                ' as the two loops above.
                idx = Rs2.Fields("srno").Value
                KpGridV5.Grid.Columns(idx).Width = Val(Rs2.Fields("width").Value)
            End If
            Rs2.MoveNext()
        End While

        ' If no Grid_Font_Type row matched in any of the three queries, these controls show
        ' whatever fontType held before this method ran.
        KpListDefault1.ListBox1.Text = fontType
        KpListDefault1.TextBox1.Text = fontType

        ' The font goes to all six grids, including KpGridV2, KpGridV4 and KpGridV6, which are not
        ' otherwise set up here; when fontType is neither BOLD nor REGULAR no grid font is
        ' changed, and a fontSize of zero or less makes the Font constructor throw.
        If fontType = "BOLD" Then
            KpGridV1.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV2.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV3.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV4.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV5.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV6.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
        ElseIf fontType = "REGULAR" Then
            KpGridV1.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV2.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV3.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV4.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV5.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridV6.Grid.Font = New System.Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
        End If

        'To Hide Columns
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufDate).Visible = False
        ' Hide-then-show: every optional column is hidden first, then each enabled setting below
        ' turns its columns back on, so a column shows only if at least one setting asks for it.
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ExpDate).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_MRP).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_AltQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SubQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Amount).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufactureName).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_SupplierName).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Narr).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc16).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc17).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc18).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc19).Visible = False
        KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc20).Visible = False

        ' KpGridV3 also hides List Price, Discount, Markup and Price, which the discount, markup
        ' and row-amount settings may show again.
        KpGridV3.Grid.Columns(GrdTag_B_In_ManufDate).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_ExpDate).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_MRP).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice1).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice2).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice3).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_AltQty).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_SubQty).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_ListPrice).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Discount).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Markup).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Price).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Amount).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_ManufactureName).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_SupplierName).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Narr).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc1).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc2).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc3).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc4).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc5).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc6).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc7).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc8).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc9).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc10).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc11).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc12).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc13).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc14).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc15).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc16).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc17).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc18).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc19).Visible = False
        KpGridV3.Grid.Columns(GrdTag_B_In_Desc20).Visible = False

        ' KpGridV5's hide list has no sale-price lines because that grid has no such columns.
        KpGridV5.Grid.Columns(GrdTag_B_Out_ManufDate).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_ExpDate).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_MRP).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_AltQty).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_SubQty).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_ListPrice).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Discount).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Markup).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Price).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Amount).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_ManufactureName).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_SupplierName).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Narr).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc1).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc2).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc3).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc4).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc5).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc6).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc7).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc8).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc9).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc10).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc11).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc12).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc13).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc14).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc15).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc16).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc17).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc18).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc19).Visible = False
        KpGridV5.Grid.Columns(GrdTag_B_Out_Desc20).Visible = False

        ' Each setting below turns on the matching column in all three grids at once, as long as
        ' that grid has the column.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = True Then
            KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufDate).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_ManufDate).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_ManufDate).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainExpDate = True Then
            KpGridV1.Grid.Columns(GrdTag_B_Opn_ExpDate).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_ExpDate).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_ExpDate).Visible = True
        End If

        ' AltUnit and SubUnit are read directly from ConfInventoryVij, not from udtInvBatchDet
        ' like the other settings.
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then

            KpGridV1.Grid.Columns(GrdTag_B_Opn_AltQty).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_AltQty).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_AltQty).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.SubUnit = True Then

            KpGridV1.Grid.Columns(GrdTag_B_Opn_SubQty).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_SubQty).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_SubQty).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainMRP = True Then

            KpGridV1.Grid.Columns(GrdTag_B_Opn_MRP).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_MRP).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_MRP).Visible = True
        End If

        ' PriceFld counts sale prices cumulatively: 1 shows Sale Price 1; 2 shows Sale Price 1 and
        ' 2; 3 shows all three, in KpGridV1 and KpGridV3 only; any other value shows none.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice2).Visible = True
                KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_B_Opn_SalePrice3).Visible = True
                KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice1).Visible = True
                KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice2).Visible = True
                KpGridV3.Grid.Columns(GrdTag_B_In_SalePrice3).Visible = True
            End If
        End If


        ' List Price is turned on by either markup or discount; both blocks only set Visible to
        ' True, so their order does not matter and List Price shows if either is enabled.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainMarkup = True Then

            KpGridV3.Grid.Columns(GrdTag_B_In_ListPrice).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_Markup).Visible = True

            KpGridV5.Grid.Columns(GrdTag_B_Out_ListPrice).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_Markup).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDiscount = True Then

            KpGridV3.Grid.Columns(GrdTag_B_In_ListPrice).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_Discount).Visible = True

            KpGridV5.Grid.Columns(GrdTag_B_Out_ListPrice).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_Discount).Visible = True
        End If

        ' KpGridV1 has no Price column, so row-wise amounts show only Amount there, while KpGridV3
        ' and KpGridV5 show Price and Amount.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = True Then

            KpGridV1.Grid.Columns(GrdTag_B_Opn_Amount).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_Price).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_Amount).Visible = True

            KpGridV5.Grid.Columns(GrdTag_B_Out_Price).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_Amount).Visible = True

        End If
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManufactureName = True Then
            KpGridV1.Grid.Columns(GrdTag_B_Opn_ManufactureName).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_ManufactureName).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_ManufactureName).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSupplier = True Then
            KpGridV1.Grid.Columns(GrdTag_B_Opn_SupplierName).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_SupplierName).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_SupplierName).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainNarration = True Then
            KpGridV1.Grid.Columns(GrdTag_B_Opn_Narr).Visible = True
            KpGridV3.Grid.Columns(GrdTag_B_In_Narr).Visible = True
            KpGridV5.Grid.Columns(GrdTag_B_Out_Narr).Visible = True
        End If
        ' Shows the first NoOfDescription description columns by offset: a value of 3 shows Desc1,
        ' Desc2 and Desc3; 0 or less runs no iterations; a value above 20 goes past Desc20 to
        ' whatever index follows, or out of range.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDescription = True Then
            For i = 0 To GlobalConstant.ConfInventoryVij.udtInvBatchDet.NoOfDescription - 1
                KpGridV1.Grid.Columns(GrdTag_B_Opn_Desc1 + i).Visible = True
                ' The same i walks all three grids together, which relies on each grid's Desc1 to
                ' Desc20 being consecutive.
                KpGridV3.Grid.Columns(GrdTag_B_In_Desc1 + i).Visible = True
                KpGridV5.Grid.Columns(GrdTag_B_Out_Desc1 + i).Visible = True
            Next
        End If

        ' KpGridV2 gets exactly one row per KpGridV1 column, so row i always matches column i,
        ' even for hidden columns; KpGridV2 needs at least two columns for Cells(0) and Cells(1).
        KpGridV2.Grid.RowCount = KpGridV1.Grid.ColumnCount
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            ' Both branches write the same name and width; they differ only in row visibility,
            ' which keeps hidden columns in place as hidden rows so the row and column indices
            ' stay aligned.
            If KpGridV1.Grid.Columns(i).Visible = True Then
                KpGridV2.Grid.Rows(i).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
                KpGridV2.Grid.Rows(i).Visible = True
                KpGridV2.Grid.Rows(i).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            Else
                KpGridV2.Grid.Rows(i).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
                KpGridV2.Grid.Rows(i).Visible = False
                KpGridV2.Grid.Rows(i).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            End If
        Next
        ' These three calls come last so that they see the final widths, visibility and KpGridV2
        ' rows set above.
        grdCal()
        grdCal1()
        grdCal2()
    End Sub
End Class
