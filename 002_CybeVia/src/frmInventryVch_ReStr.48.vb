' Copies one stored voucher line from vchData.GridInfo into the matching row of the KpGridW1 grid,
' formatting quantities, prices and amounts with the decimal settings held in
' GlobalConstant.ConfInventoryVij and GlobalConstant.ConfDefaultInfoVij. Its one method,
' cvset_RowWise, uses its row number as the grid row and also as the index into vchData.GridInfo,
' MasterStuctures.udtAddFieldMultiple_Details and tmpUdtVchInfo, so all of them must reach that
' index. The quantity and free-quantity columns are chosen by InventryVchtype. Unit names are
' written before the displayed quantity is picked, because that choice reads the unit cells back
' from the grid. Apart from the grid, it also writes item descriptions into tmpUdtVchInfo, can
' move the selection of txtFindIDPostion.ListBox1, and can reset the row's ItemMultiPriceLst in
' vchData.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes every display column of one grid row from the voucher data at the same index.
    ''' GridRowIndex is passed ByRef but is only read, so the caller's variable keeps its value.
    ''' Many cells are written more than once in the body; the last write in the order below is the
    ''' value that stays visible.
    ''' </summary>
    Private Sub cvset_RowWise(ByRef GridRowIndex As Integer)

        Dim ItmIndex As Integer
        ItmIndex = GridRowIndex

        ' An ItemCode of 0 marks a row with no item. Such a row is skipped completely, so whatever
        ' the grid already holds in it is left as it was.
        If vchData.GridInfo(ItmIndex).ItemCode = 0 Then
        Else

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItmName).Value = vchData.GridInfo(ItmIndex).ItemName
            ' Only row 0 drives the two preview images, and each one is set only while its control
            ' is enabled. The path is the configured image folder, a backslash, the item name just
            ' written to the grid, and ".jpg"; for an item named Pen the file is Pen.jpg inside
            ' that folder.
            If ItmIndex = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If ItmIndex = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            ' Alias, posting account and price category are copied as stored, without formatting.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(ItmIndex).ItemAliasName
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Alias).Value = vchData.GridInfo(ItmIndex).ItemAlias
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(ItmIndex).AccPostName_name
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(ItmIndex).ItemPriceCategory
            ' The group shown is found by two chained lookups: MasterCode2ParGrpCode is called
            ' with the item code, and its result is passed to MasterCode2Name, whose return value
            ' goes into the cell.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(ItmIndex).ItemCode))
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(ItmIndex).TaxAmt
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(ItmIndex).CurrencyCode
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(ItmIndex).CurrencyRate

            ' Voucher types fall into two lists. Types 40, 41, 5 and 31 appear in both, but
            ' because of the ElseIf they always take the first branch. A type in neither list
            ' leaves these cells untouched. The two branches differ only by the * 1 factor, so for
            ' numeric fields both write the same value. The same two lists are repeated in every
            ' type check below.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' Both FreeQty and FreeMU are filled from FreeMU here. For the listed voucher
                ' types both cells are written again further down, with formatted FreeQty and
                ' FreeMU values, and those later values are the ones that stay.
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(ItmIndex).FreeMU * 1
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(ItmIndex).FreeMU * 1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(ItmIndex).FreeMU
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(ItmIndex).FreeMU
            End If


            ' Conversion factors are formatted with the decimal-place setting of their own unit:
            ' the alternate factor uses AltQtyDecimal and the sub-unit factor uses SubUnitDecimal.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The all-unit list price uses ItemPriceDecimal, the same setting used for the
            ' main-unit list price and the net prices below.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).ListPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' BCN and the five Para values are copied as stored. The Para cells are written again
            ' with the same values later in the method.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BCN).Value = vchData.GridInfo(ItmIndex).BCN
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para1).Value = vchData.GridInfo(ItmIndex).Para1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para2).Value = vchData.GridInfo(ItmIndex).Para2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para3).Value = vchData.GridInfo(ItmIndex).Para3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para4).Value = vchData.GridInfo(ItmIndex).Para4
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para5).Value = vchData.GridInfo(ItmIndex).Para5


            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' Free quantities in the alternate unit are formatted with QtyDecimal rather than
                ' AltQtyDecimal. The same rule holds for the free sub-unit quantity.
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' The sub-unit conversion type first receives its raw numeric code. If that code is
            ' between 0 and 3, it is replaced further down by a unit-ratio text.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(ItmIndex).ConFTypeSU


            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If


            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Main, alternate and sub-unit quantities each get their own decimal setting:
            ' QtyDecimal, AltQtyDecimal and SubUnitDecimal. These must match the settings used for
            ' the Qty column below, or the two columns will show different precision for the same
            ' quantity.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If


            ' The unit name cells must be filled before the Qty column is chosen. The next block
            ' decides which quantity to show by comparing these grid cells, not the vchData
            ' fields.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = vchData.GridInfo(ItmIndex).GrdTag_UnitName
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(ItmIndex).MainUnitName
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(ItmIndex).AltUnitName
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(ItmIndex).SubUnitName


            ' Qty shows the quantity in whichever unit the row's Unit cell names. Example: Unit
            ' "Box", MainUnit "Pcs", AltUnit "Box" gives AltQty formatted with AltQtyDecimal. The
            ' main unit is tested first, so it wins when two unit names are equal. If Unit matches
            ' none of the three, Qty is left unchanged. The comparisons are between Object cell
            ' values.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).MainQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).AltQty * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).SubQty * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' The free quantity is always formatted with QtyDecimal, whatever unit
                ' FreeUnitName names.
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeQty * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(ItmIndex).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(ItmIndex).FreeUnitName
            End If
            ' The alternate conversion type is shown as a ratio of unit names. Code 0 gives
            ' Alt/Main and code 1 gives Main/Alt; with Alt "Box" and Main "Pcs", code 0 shows
            ' "Box/Pcs". Any other code leaves the cell as it was.
            If vchData.GridInfo(ItmIndex).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value

            If vchData.GridInfo(ItmIndex).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value


            ' Sub-unit conversion codes map as follows: 0 gives Sub/Alt, 1 gives Alt/Sub, 2 gives
            ' Sub/Main and 3 gives Main/Sub. Any other code keeps the raw code written earlier.
            If vchData.GridInfo(ItmIndex).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value

            If vchData.GridInfo(ItmIndex).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value

            If vchData.GridInfo(ItmIndex).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value

            If vchData.GridInfo(ItmIndex).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SubUnit).Value

            ' Discount structure, markup structure and the material-centre name are copied as
            ' stored.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(ItmIndex).ItemDisStrature
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(ItmIndex).ItemMarkStrature
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MC).Value = vchData.GridInfo(ItmIndex).MatCentName

            ' IsArray is False when Info is Nothing, so rows with no loaded additional-field
            ' details skip this block and cannot fail on Info(0). Only the first element is read.
            ' Near the end of the method the same three cells are overwritten from vchData's
            ' AddFld1 to AddFld3, and those are the values that remain.
            If IsArray(MasterStuctures.udtAddFieldMultiple_Details(ItmIndex).Info) = True Then

                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAddFld1).Value = MasterStuctures.udtAddFieldMultiple_Details(ItmIndex).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAddFld2).Value = MasterStuctures.udtAddFieldMultiple_Details(ItmIndex).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAddFld3).Value = MasterStuctures.udtAddFieldMultiple_Details(ItmIndex).Info(0).AddfldNumber3
            End If

            ' The three free-quantity cells are written again, all with QtyDecimal. This is their
            ' final value, replacing the raw FreeMU copy made at the start.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeMU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeAU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeSU * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(ItmIndex).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' The row's entry in tmpUdtVchInfo gets the additional-field data and twenty
            ' description values, Desc1 to Desc20 into ItemDesc(0) to ItemDesc(19). ItemDesc must
            ' therefore have at least twenty elements for this row, or the assignments throw.
            tmpUdtVchInfo(ItmIndex).AddFld = vchData.GridInfo(ItmIndex).AddFld
            tmpUdtVchInfo(ItmIndex).ItemDesc(0).DesciptionValue = vchData.GridInfo(ItmIndex).Desc1
            tmpUdtVchInfo(ItmIndex).ItemDesc(1).DesciptionValue = vchData.GridInfo(ItmIndex).Desc2
            tmpUdtVchInfo(ItmIndex).ItemDesc(2).DesciptionValue = vchData.GridInfo(ItmIndex).Desc3
            tmpUdtVchInfo(ItmIndex).ItemDesc(3).DesciptionValue = vchData.GridInfo(ItmIndex).Desc4
            tmpUdtVchInfo(ItmIndex).ItemDesc(4).DesciptionValue = vchData.GridInfo(ItmIndex).Desc5
            tmpUdtVchInfo(ItmIndex).ItemDesc(5).DesciptionValue = vchData.GridInfo(ItmIndex).Desc6
            tmpUdtVchInfo(ItmIndex).ItemDesc(6).DesciptionValue = vchData.GridInfo(ItmIndex).Desc7
            tmpUdtVchInfo(ItmIndex).ItemDesc(7).DesciptionValue = vchData.GridInfo(ItmIndex).Desc8
            tmpUdtVchInfo(ItmIndex).ItemDesc(8).DesciptionValue = vchData.GridInfo(ItmIndex).Desc9
            tmpUdtVchInfo(ItmIndex).ItemDesc(9).DesciptionValue = vchData.GridInfo(ItmIndex).Desc10
            tmpUdtVchInfo(ItmIndex).ItemDesc(10).DesciptionValue = vchData.GridInfo(ItmIndex).Desc11
            tmpUdtVchInfo(ItmIndex).ItemDesc(11).DesciptionValue = vchData.GridInfo(ItmIndex).Desc12
            tmpUdtVchInfo(ItmIndex).ItemDesc(12).DesciptionValue = vchData.GridInfo(ItmIndex).Desc13
            tmpUdtVchInfo(ItmIndex).ItemDesc(13).DesciptionValue = vchData.GridInfo(ItmIndex).Desc14
            tmpUdtVchInfo(ItmIndex).ItemDesc(14).DesciptionValue = vchData.GridInfo(ItmIndex).Desc15
            tmpUdtVchInfo(ItmIndex).ItemDesc(15).DesciptionValue = vchData.GridInfo(ItmIndex).Desc16
            tmpUdtVchInfo(ItmIndex).ItemDesc(16).DesciptionValue = vchData.GridInfo(ItmIndex).Desc17
            tmpUdtVchInfo(ItmIndex).ItemDesc(17).DesciptionValue = vchData.GridInfo(ItmIndex).Desc18
            tmpUdtVchInfo(ItmIndex).ItemDesc(18).DesciptionValue = vchData.GridInfo(ItmIndex).Desc19
            tmpUdtVchInfo(ItmIndex).ItemDesc(19).DesciptionValue = vchData.GridInfo(ItmIndex).Desc20


            ' The Para cells are written again with the same stored values.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para1).Value = vchData.GridInfo(ItmIndex).Para1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para2).Value = vchData.GridInfo(ItmIndex).Para2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para3).Value = vchData.GridInfo(ItmIndex).Para3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para4).Value = vchData.GridInfo(ItmIndex).Para4
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Para5).Value = vchData.GridInfo(ItmIndex).Para5

            ' The net amount uses the general currency decimal setting from ConfDefaultInfoVij.
            ' The GST percentages and amounts are always formatted with 2 decimals.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).IGSTPer, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).CGSTPer, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).SGSTPer, 2)

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).IGSTAmt, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).CGSTAmt, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).SGSTAmt, 2)

            ' Alternate and sub-unit list prices use a fixed 2 decimals, while the main-unit and
            ' all-unit list prices use ItemPriceDecimal.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).ListPriceAU, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).ListPriceSU, 2)

            ' The five discount values use ItemDiscountPriceDecimal. discountDecimalsetting is
            ' called for this row only after all five discount cells are filled, and before any
            ' markup cell is written.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            discountDecimalsetting(ItmIndex)
            ' Markups use the same decimal setting as discounts. The five markup cells are written
            ' again with identical values a few steps below.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts, markup amounts and their totals are formatted with 2 decimals.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).DisAmt1, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).DisAmt2, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).DisAmt3, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).DisAmt4, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).DisAmt5, 2)

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markamt1, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markamt2, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markamt3, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markamt4, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).Markamt5, 2)
            ' These total cells are replaced later by unformatted values, so the 2-decimal text
            ' here does not stay.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).TotalDiscount, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).TotalMarkup, 2)
            ' The GST amounts are written again with the same 2-decimal formatting used above.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).IGSTAmt, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).CGSTAmt, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).SGSTAmt, 2)
            ' MRP uses 2 decimals. The all-unit net price is written again with ItemPriceDecimal.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).ItemMRP, 2)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' The per-unit selection name is copied as stored. The net price for each unit uses
            ' ItemPriceDecimal.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(ItmIndex).PerUnitSelectionName
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' The total discount and total markup cells receive the raw stored values here,
            ' replacing the 2-decimal formatted text written before. The after-discount price uses
            ' ItemPriceDecimal and the pre-tax amount uses 2 decimals.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(ItmIndex).TotalDiscount
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).AfterDiscount, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(ItmIndex).TotalMarkup
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(ItmIndex).AmtBeforeTax, 2)

            ' Cess values, tax amount, HSN code and all salesman fields are copied as stored,
            ' without formatting.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CessIGSTPer).Value = vchData.GridInfo(ItmIndex).CessIGSTPer
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CessIGSTAmt).Value = vchData.GridInfo(ItmIndex).CessIGSTAmt
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ACessIGSTPer).Value = vchData.GridInfo(ItmIndex).ACessIGSTPer
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ACessIGSTAmt).Value = vchData.GridInfo(ItmIndex).ACessIGSTAmt
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(ItmIndex).TaxAmt
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(ItmIndex).HSNCode
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(ItmIndex).Saleman1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(ItmIndex).Saleman2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(ItmIndex).Saleman3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(ItmIndex).SalemanMode1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(ItmIndex).SalemanMode2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(ItmIndex).SalemanMode3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(ItmIndex).SalemanPer1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(ItmIndex).SalemanPer2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(ItmIndex).SalemanPer3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(ItmIndex).SalemanAmt1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(ItmIndex).SalemanAmt2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(ItmIndex).SalemanAmt3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(ItmIndex).SpcSalemanApplied1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(ItmIndex).SpcSalemanApplied2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(ItmIndex).SpcSalemanApplied3


            ' The tax percentage cell is always reset to 0. The tax type code is then turned into
            ' text: 0 Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST, 4 Taxable. Any other code
            ' leaves the TaxType cell unchanged.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxPer).Value = 0
            If vchData.GridInfo(ItmIndex).TaxType = 0 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf vchData.GridInfo(ItmIndex).TaxType = 1 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf vchData.GridInfo(ItmIndex).TaxType = 2 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf vchData.GridInfo(ItmIndex).TaxType = 3 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf vchData.GridInfo(ItmIndex).TaxType = 4 Then
                KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxType).Value = "Taxable"
            End If


            ' Multi-currency amounts are copied unformatted. The currency code and rate are
            ' written again with the same values set near the top.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = vchData.GridInfo(ItmIndex).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_IGSTAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CGSTAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_SGSTAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NetAmt_MultiCurr).Value = vchData.GridInfo(ItmIndex).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CurrencyCode).Value = vchData.GridInfo(ItmIndex).CurrencyCode
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CurrencyRate).Value = vchData.GridInfo(ItmIndex).CurrencyRate
            ' Discount and markup account names and amounts, for slots 1 to 5, are copied as
            ' stored.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(ItmIndex).DiscountAccount1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(ItmIndex).DiscountAccount2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(ItmIndex).DiscountAccount3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(ItmIndex).DiscountAccount4
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(ItmIndex).DiscountAccount5

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(ItmIndex).MarkupAccount1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(ItmIndex).MarkupAccount2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(ItmIndex).MarkupAccount3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(ItmIndex).MarkupAccount4
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(ItmIndex).MarkupAccount5

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(ItmIndex).DiscountAmount1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(ItmIndex).DiscountAmount2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(ItmIndex).DiscountAmount3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(ItmIndex).DiscountAmount4
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(ItmIndex).DiscountAmount5

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(ItmIndex).MarkupAmount1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(ItmIndex).MarkupAmount2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(ItmIndex).MarkupAmount3
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(ItmIndex).MarkupAmount4
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(ItmIndex).MarkupAmount5
            ' The original GST tax categories and the tax posting accounts are copied as stored.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(ItmIndex).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(ItmIndex).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(ItmIndex).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(ItmIndex).AccPostTax_IGST
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(ItmIndex).AccPostTax_CGST
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(ItmIndex).AccPostTax_SGST

            ' Cess and additional-cess posting account names are copied as stored.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(ItmIndex).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(ItmIndex).AccPostTaxableNameACess

            ' The after-bill-sundry adjustment value is copied as stored.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(ItmIndex).ItemAfterBSundryAdjustment

            ' The price-list cell first gets the stored index unchanged, even -10. Only afterwards
            ' is -10 in vchData replaced by 0, so the grid cell keeps -10 unless the block below
            ' writes it again.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(ItmIndex).ItemMultiPriceLst
            If vchData.GridInfo(ItmIndex).ItemMultiPriceLst = -10 Then vchData.GridInfo(ItmIndex).ItemMultiPriceLst = 0
            ' This block runs only when the price-list box has entries. With exactly one entry,
            ' the index is forced to 0. If the index is below the entry count, that entry is
            ' selected, and the grid receives the index and the selected entry's text. Example:
            ' stored -10 with three entries becomes 0, so the first entry is selected and named. A
            ' stored 5 with three entries fails the check, so the selection and the name cell stay
            ' as they were.
            If txtFindIDPostion.ListBox1.Items.Count > 0 Then
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(ItmIndex).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(ItmIndex).ItemMultiPriceLst = 0
                End If
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(ItmIndex).ItemMultiPriceLst And vchData.GridInfo(ItmIndex).ItemMultiPriceLst <> -10 Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(ItmIndex).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(ItmIndex).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' The reference group name is copied as stored. Val reads the leading number of the
            ' credit-days text, so "30 days" gives 30 and text with no leading number gives 0.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(ItmIndex).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(ItmIndex).GrdTag_RefGrpCreditDays)

            ' CDbl converts the notional amount and percentage. It throws InvalidCastException if
            ' a stored value cannot be read as a number.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(ItmIndex).NotionalAmt)
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(ItmIndex).NotionalPer)
            ' The item serial number is copied as stored.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(ItmIndex).ItemSerialNo

            ' These final writes set the three item additional-field cells from vchData, replacing
            ' anything copied from udtAddFieldMultiple_Details above.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAddFld1).Value = vchData.GridInfo(ItmIndex).AddFld1
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAddFld2).Value = vchData.GridInfo(ItmIndex).AddFld2
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_ItemAddFld3).Value = vchData.GridInfo(ItmIndex).AddFld3

            ' Bill quantities, bill free quantities, main-plus-free totals and QC quantities are
            ' all copied unformatted, so they show whatever precision the stored values carry.
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillMainQty).Value = vchData.GridInfo(ItmIndex).BillMainQty
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillAltQty).Value = vchData.GridInfo(ItmIndex).BillAltQty
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillSubQty).Value = vchData.GridInfo(ItmIndex).BillSubQty
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillFreeMU).Value = vchData.GridInfo(ItmIndex).BillFreeMU
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillFreeAU).Value = vchData.GridInfo(ItmIndex).BillFreeAU
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillFreeSU).Value = vchData.GridInfo(ItmIndex).BillFreeSU
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillMainPlusFree).Value = vchData.GridInfo(ItmIndex).BillMainPlusFree
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillAltPlusFree).Value = vchData.GridInfo(ItmIndex).BillAltPlusFree
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_BillSubPlusFree).Value = vchData.GridInfo(ItmIndex).BillSubPlusFree
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_QC_MainQty).Value = vchData.GridInfo(ItmIndex).QCMainQty
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_QC_AltQty).Value = vchData.GridInfo(ItmIndex).QCAltQty
            KpGridW1.Grid.Rows(ItmIndex).Cells(GrdTag_QC_SubQty).Value = vchData.GridInfo(ItmIndex).QCSubQty

        End If
    End Sub

End Class
