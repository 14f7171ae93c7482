' Configures the item-entry grid KpGridW1 of the inventory voucher form, and a few header controls
' around it, for the voucher series in tmpSeriescode. It first shows or hides the material-centre
' controls from the multi-godown settings and, outside POS mode, sizes both grids and stacks the
' total labels under them. It then reads the series' GridSetting rows in SrNo order, storing each
' recognised column's index in its GrdTag_ field and each row's type in grdTypes, and applies
' caption, width, visibility and alignment. Later passes overwrite earlier ones in a fixed order:
' the parameter columns, the hide-values pass for some voucher types, and finally a block of
' always-hidden internal columns whose Name and Tag both carry their identifier.
Imports GALRAZO
Imports ADODB
Imports System.Data.SqlClient
Imports System.Math
Imports System.Management
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KpGridW1.Grid must already hold its full set of columns when this runs. Every SrNo found in
    ''' GridSetting, and every GrdTag_ index used in the fixed block at the end, is used directly as
    ''' a column index, and SrNo also indexes grdTypes. An index past either bound raises an error
    ''' partway through, and the assignments made before it stay in place. Every step assigns values
    ''' rather than toggling them, so calling this again with the same settings gives the same
    ''' layout.
    ''' </summary>
    Private Sub gridcon()
        ' The outer width is fixed here. The per-column widths from GridSetting below are applied
        ' as they come and are never summed or checked against it.
        KpGridW1.Width = 1120
        Dim strAryCaption(3) As String
        Dim strGrdTagStr As String = ""
        ' Sr serves only as the counter of the column-hiding loop for the hide-values voucher
        ' types. That loop starts it at 1, so this initial 0 is never used as an index.
        Dim Sr As Integer = 0

        '**************************************************
        'GridColumn Add
        If ((GlobalConstant.ConfInventoryVij.EnableMultiGodown And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False)) Then
            ' Multi-godown is on with EnableItemLevelMC off, so only the header-level lblMC and
            ' txtMatCent are shown. txtMatCent2 and lblType3 are not touched in this branch, so
            ' they keep the visibility they already had.
            lblMC.Visible = True
            txtMatCent.Visible = True
        ElseIf ((GlobalConstant.ConfInventoryVij.EnableMultiGodown And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC) And InventryVchtype = 5) Then

            ' This branch tests InventryVchtype = 5 before the general item-level branch below. If
            ' the two were swapped, type 5 would fall into the hiding branch and txtMatCent2 would
            ' never appear. For type 5, both txtMatCent and txtMatCent2 are shown together with
            ' lblMC and lblType3.
            lblMC.Visible = True
            txtMatCent.Visible = True
            txtMatCent2.Visible = True
            lblType3.Visible = True
        ElseIf ((GlobalConstant.ConfInventoryVij.EnableMultiGodown And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC)) Then
            ' Any other voucher type with item-level MC hides all four controls. When
            ' EnableMultiGodown is off, none of the three branches matches, so these controls stay
            ' exactly as the designer or an earlier call left them.
            lblMC.Visible = False
            txtMatCent.Visible = False
            txtMatCent2.Visible = False
            lblType3.Visible = False
        End If

        '**************************************************
        '**************************************************

        KpGridW1.Grid.ColumnHeadersHeight = 23
        ' The header height ends up as 23 when ColHeight is 0, and as ColHeight otherwise. For
        ' example, ColHeight 30 gives 30. ColHeight 23 skips both branches, but it still ends at
        ' 23 because of the unconditional assignment just above, which is what covers that case.
        If (VchSer.ColHeight = 0) Then
            KpGridW1.Grid.ColumnHeadersHeight = 23
        ElseIf (VchSer.ColHeight = 0) Or (VchSer.ColHeight <> 23) Then
            KpGridW1.Grid.ColumnHeadersHeight = VchSer.ColHeight
        End If
        ' With EnablePOS on, the grids and labels keep their designed sizes and positions. Only
        ' the non-POS layout is computed from the series' row counts.
        If VchSer.EnablePOS = False Then
            ' Each grid gets one more row's height than the configured visible row count, at 22.2
            ' per row. Height is an integer, so the product is rounded: RowsShowItem = 10 gives 11
            ' × 22.2 = 244.2, stored as 244.
            KpGridW1.Height = ((VchSer.RowsShowItem + 1) * 22.2)
            ' KpGridW2 uses RowsShowBSun with the same per-row height and the same extra row.
            ' RowsShowBSun = 4 gives 5 × 22.2 = 111, and RowsShowBSun = 0 still gives one row's
            ' height, 22.
            KpGridW2.Height = ((VchSer.RowsShowBSun + 1) * 22.2)
            ' lblQty is placed one pixel below KpGridW1's bottom edge, and the next five labels
            ' copy lblQty.Top. This line must therefore come after the height above and before
            ' those copies; moving it later would leave them at lblQty's old position.
            lblQty.Top = KpGridW1.Height + KpGridW1.Top + 1
            lblAmt.Top = lblQty.Top
            lblAllQty.Top = lblQty.Top
            lblNotionalAmt.Top = lblQty.Top
            lblNetTaxAmt.Top = lblQty.Top
            lblStk.Top = lblQty.Top
            ' lblNetTotal is anchored to KpGridW2 instead, one pixel under its bottom, using the
            ' KpGridW2 height just computed. Its position therefore follows RowsShowBSun rather
            ' than RowsShowItem.
            lblNetTotal.Top = KpGridW2.Height + KpGridW2.Top + 1
        End If

        Dim RS As ADODB.Recordset

        RS = New ADODB.Recordset


        ' Every GridSetting row for the series comes back ordered by SrNo, so columns are
        ' configured in ascending index order. If two rows carry the same GridID, the GrdTag_
        ' field keeps the SrNo of the later one. tmpSeriescode is joined into the SQL text without
        ' quotes, so its string form is used verbatim in the WHERE clause.
        RS = C_EQ.RunSqlQueryReturn(" select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo ", 1)

        ' Each pass handles one settings row. If the series has no rows, the body never runs and
        ' every GrdTag_ field keeps the index it held before the call. The later blocks then work
        ' with those indexes.
        While Not RS.EOF

            ' grdTypes is indexed by column position, so grdTypes(i) describes column i of
            ' KpGridW1. The type is recorded for every row, including rows whose GridID matches
            ' none of the cases below and so get no column properties.
            grdTypes(RS.Fields("SrNo").Value) = RS.Fields("FldType").Value

            ' With SkipItmQty on, any type below 2 is raised to 2, except on the item-name and
            ' net-amount columns. For example, a Qty row with FldType 1 is stored as 2, an ItmName
            ' row with FldType 0 stays 0, and a row with FldType 3 is untouched. The parameter
            ' block further down can set a parameter column back to 1 after this.
            If VchSer.SkipItmQty = True And RS.Fields("FldType").Value < 2 And RS.Fields("GridID").Value <> "GrdTag_ItmName" And RS.Fields("GridID").Value <> "GrdTag_NetAmt" Then
                grdTypes(RS.Fields("SrNo").Value) = 2
            End If

            ' Each recognised GridID records its column index in the matching GrdTag_ field, then
            ' applies that row's settings to the column. Tag receives the GridID and Name receives
            ' the caption. Tag is therefore the identifier that stays the same across series,
            ' while Name changes with the configured caption. A GridID not listed here only
            ' affects grdTypes.
            Select Case RS.Fields("GridID").Value
                Case "GrdTag_ItmName"
                    ' GrdTag_ItmName now holds this row's SrNo, and the statements after it reach
                    ' the column through that field. The field assignment therefore has to come
                    ' first in each case, or the properties would land on the column of the
                    ' previous index.
                    GrdTag_ItmName = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Width = RS.Fields("Width").Value
                    ' Visibility comes straight from the settings row. For the hide-values voucher
                    ' types, this column is hidden again below and then re-read from GridSetting,
                    ' so it ends with this same value.
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Visible = RS.Fields("Visible").Value
                    ' Names, groups, aliases, account names and parameters get left alignment in
                    ' their cases, while amounts, rates, percentages and most quantity columns get
                    ' right alignment.
                    KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_PriceCategory"
                    GrdTag_PriceCategory = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemGRP"
                    GrdTag_ItemGRP = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' This item-level column is set up from GridSetting regardless of which
                ' multi-godown branch ran at the top. Those branches only change the header
                ' controls, not this column's visibility.
                Case "GrdTag_MC"
                    GrdTag_MC = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemAddFld1"
                    GrdTag_ItemAddFld1 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemAddFld2"
                    GrdTag_ItemAddFld2 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemAddFld3"
                    GrdTag_ItemAddFld3 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' In this case Visible is assigned before Width, the reverse of the cases above.
                ' The two properties are independent, so the order does not change the result.
                Case "GrdTag_ItemMRP"
                    GrdTag_ItemMRP = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The quantity column is not in the SkipItmQty exclusion list, so with that option
                ' on, a type below 2 has already been raised to 2 for it. It is also one of the
                ' three columns the hide-values pass re-reads.
                Case "GrdTag_Qty"
                    GrdTag_Qty = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_FreeQty"
                    GrdTag_FreeQty = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_FreeUnit"
                    GrdTag_FreeUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MainQty"
                    GrdTag_MainQty = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Unit is restored by the hide-values pass below together with ItmName and Qty,
                ' and the same left alignment is applied again there.
                Case "GrdTag_Unit"
                    GrdTag_Unit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_FreeMU"
                    GrdTag_FreeMU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Only layout is applied in these price cases. No cell value is read or written
                ' anywhere in this method, so the columns are still empty after it runs.
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_AltQty"
                    GrdTag_AltQty = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_AltUnit"
                    GrdTag_AltUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_FreeAU"
                    GrdTag_FreeAU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ConFAU"
                    GrdTag_ConFAU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ConFTypeAU"
                    GrdTag_ConFTypeAU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_SubQty"
                    GrdTag_SubQty = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_SubUnit"
                    GrdTag_SubUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_FreeSU"
                    GrdTag_FreeSU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ConFSU"
                    GrdTag_ConFSU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ConFTypeSU"
                    GrdTag_ConFTypeSU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPricesU"
                    GrdTag_ListPriceSU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    'Add on Dt:22/07/2008
                Case "GrdTag_ListPriceAllUnit"
                    GrdTag_ListPriceAllUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_RatePerUnit"
                    GrdTag_RatePerUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceSU"
                    GrdTag_ListPriceSU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_BCN"  '"Batch No"
                    GrdTag_BCN = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ItemSrno" 'Add by 31/08/2009
                    GrdTag_ItemSrno = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Everything this case applies except the index is overwritten after the loop.
                ' There the column is renamed to its identifier, hidden, set to width 120 and
                ' right-aligned, so only the SrNo stored in GrdTag_ItemMultiPriceLst survives from
                ' this row.
                Case "GrdTag_ItemMultiPriceLst"
                    GrdTag_ItemMultiPriceLst = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Unlike ItemMultiPriceLst, this column keeps the caption, width, visibility and
                ' left alignment applied here, because the fixed block after the loop does not
                ' touch it.
                Case "GrdTag_ItemMultiPriceName"
                    GrdTag_ItemMultiPriceName = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' The five parameter columns are configured like the rest here. When
                ' ParameterDetails is on, the block after the loop overrides Visible, Name and
                ' grdTypes for as many of them as are configured.
                Case "GrdTag_Para1"
                    GrdTag_Para1 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_Para2"
                    GrdTag_Para2 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_Para3"
                    GrdTag_Para3 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_Para4"
                    GrdTag_Para4 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_Para5"
                    GrdTag_Para5 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Each discount percentage and amount column takes its index from its own settings
                ' row. The rows need not be adjacent or in pair order, since every index comes
                ' from SrNo.
                Case "GrdTag_Discount1"
                    GrdTag_Discount1 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt1"
                    GrdTag_DisAmt1 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Discount2"
                    GrdTag_Discount2 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt2"
                    GrdTag_DisAmt2 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Discount3"
                    GrdTag_Discount3 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt3"
                    GrdTag_DisAmt3 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Discount4"
                    GrdTag_Discount4 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt4"
                    GrdTag_DisAmt4 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Discount5"
                    GrdTag_Discount5 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt5"
                    GrdTag_DisAmt5 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TotalDis"
                    GrdTag_TotalDis = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_AfterDiscount"
                    GrdTag_AfterDiscount = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup1"
                    GrdTag_Markup1 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt1"
                    GrdTag_MarkAmt1 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup2"
                    GrdTag_Markup2 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt2"
                    GrdTag_MarkAmt2 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup3"
                    GrdTag_Markup3 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt3"
                    GrdTag_MarkAmt3 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup4"
                    GrdTag_Markup4 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt4"
                    GrdTag_MarkAmt4 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup5"
                    GrdTag_Markup5 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt5"
                    GrdTag_MarkAmt5 = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TotalMrk"
                    GrdTag_TotalMrk = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_NetPriceAllUnit"
                    GrdTag_NetPriceAllUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' No alignment is assigned for PerUnitSelection, so the column keeps whatever
                ' DefaultCellStyle alignment it already had. TrackingID below is handled the same
                ' way.
                Case "GrdTag_PerUnitSelection"
                    GrdTag_PerUnitSelection = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Visible = RS.Fields("Visible").Value
                Case "GrdTag_TrackingID"
                    GrdTag_TrackingID = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Visible = RS.Fields("Visible").Value
                Case "GrdTag_NetPriceMU"
                    GrdTag_NetPriceMU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_NetPriceAU"
                    GrdTag_NetPriceAU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_NetPriceSU"
                    GrdTag_NetPriceSU = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Its base-currency counterpart, GrdTag_AmtBeforTax_MultiCurr, has no case in this
                ' Select. That column is always hidden in the fixed block after the loop.
                Case "GrdTag_AmtBeforTax"
                    GrdTag_AmtBeforTax = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The IGST, cess, SGST, CGST and tax columns each record their own index here. The
                ' hidden OrginalTaxCategory and AccPostTax columns at the end are separate fields
                ' and take nothing from these rows.
                Case "GrdTag_IGSTPer"
                    GrdTag_IGSTPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_IGSTAmt"
                    GrdTag_IGSTAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CessIGSTPer"
                    GrdTag_CessIGSTPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CessIGSTAmt"
                    GrdTag_CessIGSTAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ACessIGSTPer"
                    GrdTag_ACessIGSTPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ACessIGSTAmt"
                    GrdTag_ACessIGSTAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_SGSTPer"
                    GrdTag_SGSTPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_SGSTAmt"
                    GrdTag_SGSTAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TaxPer"
                    GrdTag_TaxPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CGSTPer"
                    GrdTag_CGSTPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CGSTAmt"
                    GrdTag_CGSTAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TaxType"
                    GrdTag_TaxType = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TaxAmt"
                    GrdTag_TaxAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' NetAmt, like ItmName, is exempt from the SkipItmQty raise, so its recorded type
                ' stays at whatever FldType the row holds.
                Case "GrdTag_NetAmt"
                    GrdTag_NetAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_NotionalPer"
                    GrdTag_NotionalPer = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_NotionalAmt"
                    GrdTag_NotionalAmt = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisStructure"
                    GrdTag_DisStructure = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkStructure"
                    GrdTag_MarkStructure = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MainUnit"
                    GrdTag_MainUnit = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_HSNCode"
                    GrdTag_HSNCode = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' AccountPost is configured from GridSetting and left-aligned. The AccPostTax and
                ' cess posting columns at the end have no case here and are always hidden.
                Case "GrdTag_AccountPost"
                    GrdTag_AccountPost = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_Alias"
                    GrdTag_Alias = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemMasterAlias"
                    GrdTag_ItemMasterAlias = RS.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Tag = RS.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Name = RS.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Visible = RS.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Width = RS.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End Select
            ' Advancing here is what ends the loop. A row that raises an error in its case stops
            ' the method before this line, so the rows after it are not applied.
            RS.MoveNext()

        End While
        ' The recordset is closed before RS is reused for the second query in the hide-values
        ' block.
        RS.Close()
        ' With Parameterized Details on, the configured parameters' cells show under their names and take entry (the
        ' parameter-wise item's line enters or picks them in KpGridW1_RowColKeyPress), whatever the series' setting.
        If ConfInventoryVij.ParameterDetails Then
            ' ConfigParam is reloaded each time the grid is configured. The captions and count
            ' used below therefore reflect the current parameter settings rather than values kept
            ' from an earlier call.
            ConfigParam = C_Config.LoadConfigParameter(-1)
            ' The column indexes are read from the GrdTag_Para fields after the GridSetting loop
            ' has set them, so this array must be built after that loop. ParaCols(P) and
            ' ParaNames(P) pair up by position.
            Dim ParaCols() As Integer = {GrdTag_Para1, GrdTag_Para2, GrdTag_Para3, GrdTag_Para4, GrdTag_Para5}
            Dim ParaNames() As String = {ConfigParam.ParaCaption1, ConfigParam.ParaCaption2, ConfigParam.ParaCaption3, ConfigParam.ParaCaption4, ConfigParam.ParaCaption5}
            ' Only the first ConfigParam.SrNo parameters are handled, capped at five. SrNo = 3
            ' handles Para1 to Para3, and SrNo = 8 handles all five. SrNo = 0 or less skips the
            ' loop and leaves the GridSetting values in place.
            For P As Integer = 0 To Math.Min(ConfigParam.SrNo, 5) - 1
                ' These assignments override the GridSetting values, including a hidden setting
                ' and any SkipItmQty raise to 2, so a configured parameter column is always shown
                ' under its parameter caption.
                KpGridW1.Grid.Columns(ParaCols(P)).Visible = True : KpGridW1.Grid.Columns(ParaCols(P)).Name = ParaNames(P) : grdTypes(ParaCols(P)) = 1
            Next
        End If

        ' For voucher types 11, 4 and 39 with Hide_Item_Value_Vch on, only the item name, quantity
        ' and unit columns can end up visible, plus whatever column 0 already was. This runs after
        ' the parameter block, so parameter columns shown above are hidden here too.
        If NewGlobalConstant.ConfUserControl.GeneralDetails.Hide_Item_Value_Vch = True And (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) Then

            ' The loop starts at 1, so column 0 keeps its visibility. Every other column is
            ' hidden, whatever its settings row said; with 150 columns, indexes 1 to 149 are
            ' hidden.
            For Sr = 1 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Columns(Sr).Visible = False
            Next

            ' The same query is run again instead of reusing the first recordset, which was closed
            ' after the loop above. If this returns no rows, every column from index 1 stays hidden,
            ' item name included.
            RS = C_EQ.RunSqlQueryReturn(" select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo ", 1)
            ' This second pass restores only ItmName, Qty and Unit from their settings rows. Rows
            ' for any other GridID fall through the Select without effect. grdTypes is not touched
            ' here, so the types from the first pass stand.
            While Not RS.EOF

                Select Case RS.Fields("GridID").Value
                    Case "GrdTag_ItmName"
                        GrdTag_ItmName = RS.Fields("SrNo").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Tag = RS.Fields("GridID").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Name = RS.Fields("Caption").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Width = RS.Fields("Width").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Visible = RS.Fields("Visible").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                    ' A quantity column configured as hidden stays hidden here, since Visible is
                    ' taken from the row rather than forced on.
                    Case "GrdTag_Qty"
                        GrdTag_Qty = RS.Fields("SrNo").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Tag = RS.Fields("GridID").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Name = RS.Fields("Caption").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Width = RS.Fields("Width").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Visible = RS.Fields("Visible").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Case "GrdTag_Unit"
                        GrdTag_Unit = RS.Fields("SrNo").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Tag = RS.Fields("GridID").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Name = RS.Fields("Caption").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Width = RS.Fields("Width").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Visible = RS.Fields("Visible").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End Select
                RS.MoveNext()

            End While
            ' RS is left closed on both paths through the If, since the first recordset was
            ' already closed before it.
            RS.Close()
        Else

        End If


        ' From here to the end, a fixed list of internal columns is set up without reading
        ' GridSetting. Each is hidden, set to width 120 (100 for the SalemanMode columns),
        ' right-aligned, and given its identifier as both Name and Tag. Because this runs last, it
        ' overrides anything earlier in the method that configured the same index, including a
        ' column made visible by GridSetting or the parameter block.
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = "GrdTag_ItemMultiPriceLst"
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = "GrdTag_ItemMultiPriceLst"
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        'RefGrp
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        ' GrdTag_RefGrp, like every index in this block, is read but never assigned by this
        ' method. It must already hold a valid, distinct column index before the call; two fields
        ' sharing an index would leave that column with the Name and Tag of whichever block runs
        ' later.
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        'RefGrpCreditDays
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Name = "GrdTag_RefGrpCreditDays"
        ' A hidden grid column still holds its cell values. These columns can therefore carry
        ' per-row data that is never displayed.
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Width = 120
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Tag = "GrdTag_RefGrpCreditDays"
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Salesman1
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Name = "GrdTag_Saleman1"
        ' The salesman columns come in three numbered sets each of name, mode, percent, amount and
        ' applied. All of them are hidden here, and none has a case in the GridSetting loop, so no
        ' settings row can show them.
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Tag = "GrdTag_Saleman1"
        KpGridW1.Grid.Columns(GrdTag_Saleman1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Salesman2
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Name = "GrdTag_Saleman2"
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Tag = "GrdTag_Saleman2"
        KpGridW1.Grid.Columns(GrdTag_Saleman2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Salesman3
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Name = "GrdTag_Saleman3"
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Tag = "GrdTag_Saleman3"
        KpGridW1.Grid.Columns(GrdTag_Saleman3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanMode1
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Name = "GrdTag_SalemanMode1"
        ' The SalemanMode columns get width 100 rather than 120. The width matters only if the
        ' column is made visible later.
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Tag = "GrdTag_SalemanMode1"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanMode2
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Name = "GrdTag_SalemanMode2"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Tag = "GrdTag_SalemanMode2"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanMode3
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Name = "GrdTag_SalemanMode3"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Tag = "GrdTag_SalemanMode3"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        'SalemanPer1
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Name = "GrdTag_SalemanPer1"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Tag = "GrdTag_SalemanPer1"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanPer2
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Name = "GrdTag_SalemanPer2"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Tag = "GrdTag_SalemanPer2"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanPer3
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Name = "GrdTag_SalemanPer3"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Tag = "GrdTag_SalemanPer3"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanAmt1
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Name = "GrdTag_SalemanAmt1"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Tag = "GrdTag_SalemanAmt1"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanAmt2
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Name = "GrdTag_SalemanAmt2"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Tag = "GrdTag_SalemanAmt2"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanAmt3
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Name = "GrdTag_SalemanAmt3"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Tag = "GrdTag_SalemanAmt3"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanApplied1
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Name = "GrdTag_SalemanApplied1"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Tag = "GrdTag_SalemanApplied1"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanApplied2
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Name = "GrdTag_SalemanApplied2"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Tag = "GrdTag_SalemanApplied2"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SalemanApplied3
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Name = "GrdTag_SalemanApplied3"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Tag = "GrdTag_SalemanApplied3"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Amount before Tax in Base Currency
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Name = "GrdTag_AmtBeforTax_MultiCurr"
        ' Each _MultiCurr column pairs by name with a configured column from the loop:
        ' AmtBeforTax, IGSTAmt, CessIGSTAmt, ACessIGSTAmt, CGSTAmt, SGSTAmt, TaxAmt and NetAmt.
        ' None gets a settings row of its own; a GridSetting row with one of these IDs would only
        ' set grdTypes.
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Tag = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'IGSTAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Name = "GrdTag_IGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Tag = "GrdTag_IGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'CessIGSTAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Name = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Tag = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'ACessIGSTAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Name = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Tag = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'CGSTAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Name = "GrdTag_CGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Tag = "GrdTag_CGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'SGSTAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Name = "GrdTag_SGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Tag = "GrdTag_SGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'TaxAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Name = "GrdTag_TaxAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Tag = "GrdTag_TaxAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'NetAmt in Base Currency
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Name = "GrdTag_NetAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Tag = "GrdTag_NetAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Transaction Currency Code
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Name = "GrdTag_CurrencyCode"
        ' CurrencyCode and CurrencyRate below get the same hidden, right-aligned setup as the
        ' amount columns around them. They also have no case in the GridSetting loop.
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Tag = "GrdTag_CurrencyCode"
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'CurrencyRate
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Name = "GrdTag_CurrencyRate"
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Tag = "GrdTag_CurrencyRate"
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        '*************************************************
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName1).Name = "GrdTag_DiscountAccountName1"
        ' DiscountAccountName1 to 5, and MarkupAccountName1 to 5 after them, follow the numbering
        ' of the five discount and markup columns configured in the loop. They have separate index
        ' fields and no settings rows.
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName1).Tag = "GrdTag_DiscountAccountName1"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName2).Name = "GrdTag_DiscountAccountName2"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName2).Tag = "GrdTag_DiscountAccountName2"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName3).Name = "GrdTag_DiscountAccountName3"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName3).Tag = "GrdTag_DiscountAccountName3"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName4).Name = "GrdTag_DiscountAccountName4"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName4).Tag = "GrdTag_DiscountAccountName4"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName5).Name = "GrdTag_DiscountAccountName5"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName5).Tag = "GrdTag_DiscountAccountName5"
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName1).Name = "GrdTag_MarkupAccountName1"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName1).Tag = "GrdTag_MarkupAccountName1"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName2).Name = "GrdTag_MarkupAccountName2"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName2).Tag = "GrdTag_MarkupAccountName2"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName3).Name = "GrdTag_MarkupAccountName3"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName3).Tag = "GrdTag_MarkupAccountName3"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName4).Name = "GrdTag_MarkupAccountName4"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName4).Tag = "GrdTag_MarkupAccountName4"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName5).Name = "GrdTag_MarkupAccountName5"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName5).Tag = "GrdTag_MarkupAccountName5"
        KpGridW1.Grid.Columns(GrdTag_MarkupAccountName5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' GrdTag_DiscountAmt1 to 5 are fields distinct from the GrdTag_DisAmt1 to 5 set by the
        ' loop, so changing one set's index does not move the other. The same holds for
        ' GrdTag_MarkupAmt below and GrdTag_MarkAmt in the loop.
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt1).Name = "GrdTag_DiscountAmt1"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt1).Tag = "GrdTag_DiscountAmt1"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAmt2).Name = "GrdTag_DiscountAmt2"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt2).Tag = "GrdTag_DiscountAmt2"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAmt3).Name = "GrdTag_DiscountAmt3"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt3).Tag = "GrdTag_DiscountAmt3"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAmt4).Name = "GrdTag_DiscountAmt4"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt4).Tag = "GrdTag_DiscountAmt4"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_DiscountAmt5).Name = "GrdTag_DiscountAmt5"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt5).Tag = "GrdTag_DiscountAmt5"
        KpGridW1.Grid.Columns(GrdTag_DiscountAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAmt1).Name = "GrdTag_MarkupAmt1"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt1).Tag = "GrdTag_MarkupAmt1"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAmt2).Name = "GrdTag_MarkupAmt2"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt2).Tag = "GrdTag_MarkupAmt2"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAmt3).Name = "GrdTag_MarkupAmt3"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt3).Tag = "GrdTag_MarkupAmt3"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAmt4).Name = "GrdTag_MarkupAmt4"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt4).Tag = "GrdTag_MarkupAmt4"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MarkupAmt5).Name = "GrdTag_MarkupAmt5"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt5).Tag = "GrdTag_MarkupAmt5"
        KpGridW1.Grid.Columns(GrdTag_MarkupAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The three OrginalTaxCategory columns, and the three AccPostTax columns after them, are
        ' split by IGST, CGST and SGST like the tax columns from GridSetting. All six are hidden.
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Name = "GrdTag_OrginalTaxCategory_IGST"
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Visible = False
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Width = 120
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Tag = "GrdTag_OrginalTaxCategory_IGST"
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Name = "GrdTag_OrginalTaxCategory_CGST"
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Visible = False
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Width = 120
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Tag = "GrdTag_OrginalTaxCategory_CGST"
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Name = "GrdTag_OrginalTaxCategory_SGST"
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Visible = False
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Width = 120
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Tag = "GrdTag_OrginalTaxCategory_SGST"
        KpGridW1.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Tax category change and account posting
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_IGST).Name = "GrdTag_AccPostTax_IGST"
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_IGST).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_IGST).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_IGST).Tag = "GrdTag_AccPostTax_IGST"
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_AccPostTax_CGST).Name = "GrdTag_AccPostTax_CGST"
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_CGST).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_CGST).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_CGST).Tag = "GrdTag_AccPostTax_CGST"
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_AccPostTax_SGST).Name = "GrdTag_AccPostTax_SGST"
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_SGST).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_SGST).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_SGST).Tag = "GrdTag_AccPostTax_SGST"
        KpGridW1.Grid.Columns(GrdTag_AccPostTax_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Name = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Tag = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '16-09-2021
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Name = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Tag = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These Bill columns mirror quantity columns set from GridSetting (MainQty, FreeMU,
        ' AltQty, FreeAU, SubQty, FreeSU) and add three PlusFree columns. None of them has a case
        ' in the loop, so they are always hidden.
        KpGridW1.Grid.Columns(GrdTag_BillMainQty).Name = "GrdTag_BillMainQty"
        KpGridW1.Grid.Columns(GrdTag_BillMainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillMainQty).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillMainQty).Tag = "GrdTag_BillMainQty"
        KpGridW1.Grid.Columns(GrdTag_BillMainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillFreeMU).Name = "GrdTag_BillFreeMU"
        KpGridW1.Grid.Columns(GrdTag_BillFreeMU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillFreeMU).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillFreeMU).Tag = "GrdTag_BillFreeMU"
        KpGridW1.Grid.Columns(GrdTag_BillFreeMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillAltQty).Name = "GrdTag_BillAltQty"
        KpGridW1.Grid.Columns(GrdTag_BillAltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillAltQty).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillAltQty).Tag = "GrdTag_BillAltQty"
        KpGridW1.Grid.Columns(GrdTag_BillAltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillFreeAU).Name = "GrdTag_BillFreeAU"
        KpGridW1.Grid.Columns(GrdTag_BillFreeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillFreeAU).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillFreeAU).Tag = "GrdTag_BillFreeAU"
        KpGridW1.Grid.Columns(GrdTag_BillFreeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillSubQty).Name = "GrdTag_BillSubQty"
        KpGridW1.Grid.Columns(GrdTag_BillSubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillSubQty).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillSubQty).Tag = "GrdTag_BillSubQty"
        KpGridW1.Grid.Columns(GrdTag_BillSubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillFreeSU).Name = "GrdTag_BillFreeSU"
        KpGridW1.Grid.Columns(GrdTag_BillFreeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillFreeSU).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillFreeSU).Tag = "GrdTag_BillFreeSU"
        KpGridW1.Grid.Columns(GrdTag_BillFreeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillMainPlusFree).Name = "GrdTag_BillMainPlusFree"
        KpGridW1.Grid.Columns(GrdTag_BillMainPlusFree).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillMainPlusFree).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillMainPlusFree).Tag = "GrdTag_BillMainPlusFree"
        KpGridW1.Grid.Columns(GrdTag_BillMainPlusFree).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillAltPlusFree).Name = "GrdTag_BillAltPlusFree"
        KpGridW1.Grid.Columns(GrdTag_BillAltPlusFree).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillAltPlusFree).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillAltPlusFree).Tag = "GrdTag_BillAltPlusFree"
        KpGridW1.Grid.Columns(GrdTag_BillAltPlusFree).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BillSubPlusFree).Name = "GrdTag_BillSubPlusFree"
        KpGridW1.Grid.Columns(GrdTag_BillSubPlusFree).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BillSubPlusFree).Width = 120
        KpGridW1.Grid.Columns(GrdTag_BillSubPlusFree).Tag = "GrdTag_BillSubPlusFree"
        KpGridW1.Grid.Columns(GrdTag_BillSubPlusFree).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Cess
        KpGridW1.Grid.Columns(GrdTag_CessAccPost).Name = "GrdTag_CessAccPost"
        ' The two cess posting columns close the list. A new internal column added here follows
        ' the same pattern of Name, Visible, Width, Tag and alignment, and its index field must
        ' hold a free column index before this method runs.
        KpGridW1.Grid.Columns(GrdTag_CessAccPost).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CessAccPost).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessAccPost).Tag = "GrdTag_CessAccPost"
        KpGridW1.Grid.Columns(GrdTag_CessAccPost).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ACessAccPost).Name = "GrdTag_ACessAccPost"
        KpGridW1.Grid.Columns(GrdTag_ACessAccPost).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ACessAccPost).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ACessAccPost).Tag = "GrdTag_ACessAccPost"
        KpGridW1.Grid.Columns(GrdTag_ACessAccPost).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


    End Sub


End Class
