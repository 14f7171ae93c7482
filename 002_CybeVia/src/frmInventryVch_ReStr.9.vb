' Lays out the grid KpGridW1 of this voucher form from stored settings. It fixes the width,
' toggles the MC controls from the multi-godown flags, and sets the header height. Outside POS
' mode it also sizes KpGridW1 and KpGridW2 from row counts and moves the labels beneath them. It
' then walks the series' GridSetting rows in SrNo order, recording each FldType in grdTypes and
' storing each SrNo into the index field named by its GridID before styling that column.
' Hide_Item_Value_Vch can then hide all but a few columns, and a fixed list of columns is finally
' hidden and renamed to its tag string.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and works entirely on form state: VchSer, ConfInventoryVij,
    ''' tmpSeriescode, InventryVchtype, the grdTypes array and the GrdTag_ index fields. It adds no
    ''' columns, so KpGridW1.Grid must already hold a column at every index it touches. A
    ''' GridSetting SrNo or a preset index outside 0 to ColumnCount - 1 makes Columns(...) throw
    ''' ArgumentOutOfRangeException, leaving earlier columns configured and later ones not. Each
    ''' step assigns properties outright, so a second call re-applies the settings rather than
    ''' adding to them.
    ''' </summary>
    Private Sub gridcon()

        ' The width is a fixed 1120 in every mode. It is set before, and independent of, the POS
        ' check below, and no stored setting changes it in this method.
        Me.KpGridW1.Width = 1120

        ' Loop counter for the Hide_Item_Value_Vch branch, where it runs from 1 to the last column
        ' index.
        Dim i As Integer
        Dim grdTypesCustom(3) As String
        Dim temp As String = ""
        i = 0


        ' The three branches test the same two flags, and the second also tests the voucher type.
        ' When EnableMultiGodown is False none of them matches, so lblMC, txtMatCent, txtMatCent2
        ' and lblType3 keep the visibility they already had.
        If ConfInventoryVij.EnableMultiGodown = True And ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False Then
            ' Multi-godown without item-level MC: only lblMC and txtMatCent are shown. txtMatCent2
            ' and lblType3 are left as they were, neither shown nor hidden here.
            lblMC.Visible = True
            txtMatCent.Visible = True
        ElseIf ConfInventoryVij.EnableMultiGodown = True And ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True And InventryVchtype = 5 Then
            lblMC.Visible = True
            txtMatCent.Visible = True
            txtMatCent2.Visible = True
            lblType3.Visible = True
        ElseIf ConfInventoryVij.EnableMultiGodown = True And ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then
            lblMC.Visible = False
            txtMatCent.Visible = False
            txtMatCent2.Visible = False
            lblType3.Visible = False
        End If

        ' Starts from a header height of 23 so the grid has a defined value even when neither
        ' branch below assigns one.
        KpGridW1.Grid.ColumnHeadersHeight = 23
        ' Worked cases: ColHeight 0 takes this branch and keeps 23, and ColHeight 30 skips it so
        ' the ElseIf applies 30. ColHeight 23 matches neither branch and stays at the 23 set
        ' above. Any other nonzero value, smaller or larger than 23, is copied to the header as
        ' given.
        If VchSer.ColHeight = 0 Then

            KpGridW1.Grid.ColumnHeadersHeight = 23
        ElseIf VchSer.ColHeight = 0 Or VchSer.ColHeight <> 23 Then

            KpGridW1.Grid.ColumnHeadersHeight = VchSer.ColHeight
        End If


        ' In POS mode this block is skipped, so both grids keep their designer heights and the
        ' labels under them keep their designer positions. Only outside POS are these derived from
        ' the row-count settings.
        If VchSer.EnablePOS = False Then
            ' Height leaves room for RowsShowItem + 1 rows of 22.2 pixels, and the Double result
            ' is rounded to the Integer Height. Example: RowsShowItem 10 gives 11 × 22.2 = 244.2,
            ' stored as 244. RowsShowItem 0 still gives 22, one row's worth.
            KpGridW1.Height = ((VchSer.RowsShowItem + 1) * 22.2)
            ' KpGridW2 uses the same formula with RowsShowBSun. For example, RowsShowBSun 4 gives
            ' 5 × 22.2 = 111 pixels.
            KpGridW2.Height = ((VchSer.RowsShowBSun + 1) * 22.2)
            ' Places lblQty one pixel below the bottom edge of KpGridW1, using the Height just
            ' computed. Example: Top 100 and Height 244 put lblQty at 345. The next five labels
            ' copy lblQty.Top, so this line must run first; they share one baseline, and their
            ' horizontal positions are untouched.
            lblQty.Top = KpGridW1.Height + KpGridW1.Top + 1
            lblAmt.Top = lblQty.Top
            lblAllQty.Top = lblQty.Top
            lblNotionalAmt.Top = lblQty.Top
            lblNetTaxAmt.Top = lblQty.Top
            lblStk.Top = lblQty.Top
            ' lblNetTotal follows KpGridW2 instead, one pixel under its bottom edge. It therefore
            ' moves with RowsShowBSun rather than with RowsShowItem.
            lblNetTotal.Top = KpGridW2.Height + KpGridW2.Top + 1
        End If

        ' This recordset is reused for both GridSetting reads in this method and is closed after
        ' each full pass.
        Dim rsTemp1 As New ADODB.Recordset

        ' Fetches every column setting for the current series, ordered by SrNo so rows are applied
        ' in ascending column index. If two rows share a GridID, both columns are styled. The one
        ' with the higher SrNo is read later, and its SrNo is what the index field finally holds.
        rsTemp1 = C_EQ.RunSqlQueryReturn(" select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo ", 1)

        ' One pass per row until EOF. An empty result styles no column from the table and leaves
        ' grdTypes as it was. Every GrdTag_ index field then keeps its prior value for the rest of
        ' the method.
        While Not rsTemp1.EOF
            ' grdTypes is indexed by SrNo, the same number used as the column index, so the type
            ' array lines up with grid columns. It is written for every row, including GridIDs
            ' that match no Case below, so a column can receive a field type without any styling.
            grdTypes(rsTemp1.Fields("SrNo").Value) = rsTemp1.Fields("FldType").Value

            ' With SkipItmQty on, any row whose FldType is below 2 is raised to 2, except the
            ' GrdTag_ItmName and GrdTag_NetAmt rows. Examples: GrdTag_Qty with FldType 0 ends as
            ' 2, GrdTag_ItmName with FldType 0 stays 0, and any row with FldType 3 stays 3. This
            ' runs after the plain copy on the same index, so the raised value is what remains.
            If VchSer.SkipItmQty = True And rsTemp1.Fields("FldType").Value < 2 And rsTemp1.Fields("GridID").Value <> "GrdTag_ItmName" And rsTemp1.Fields("GridID").Value <> "GrdTag_NetAmt" Then
                grdTypes(rsTemp1.Fields("SrNo").Value) = 2
            End If
            ' Dispatches on the exact GridID string. Each matched case stores SrNo into the form
            ' field of the same name, which then serves as that column's index in the lines that
            ' follow and in the later passes. It then copies Tag, caption, width and visibility
            ' from the row and sets an alignment fixed in code. A GridID with no case leaves its
            ' column untouched apart from grdTypes.
            Select Case rsTemp1.Fields("GridID").Value

                Case "GrdTag_ItmName"
                    ' The index field is assigned before the Columns(...) lines that use it. If
                    ' this line moved below them, they would style whichever column the field
                    ' pointed to before this row was read.
                    GrdTag_ItmName = rsTemp1.Fields("SrNo").Value

                    ' Tag receives the GridID itself while Name receives the caption from the
                    ' table, so the identifier survives in Tag whatever caption the row gives.
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Name = rsTemp1.Fields("Caption").Value
                    ' Width and Visible come straight from the row through implicit conversion. A
                    ' NULL in Caption, Width or Visible cannot be converted, so the assignment
                    ' throws and the method ends at this row.
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Visible = rsTemp1.Fields("Visible").Value
                    ' Alignment is chosen in code per case and the table has no say over it; text
                    ' columns such as GrdTag_ItmName are left-aligned.
                    KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' GrdTag_PriceCategory is left-aligned like GrdTag_ItmName. Its grdTypes entry
                ' above is subject to the SkipItmQty raise, because only the item name and net
                ' amount rows are exempt.
                Case "GrdTag_PriceCategory"
                    GrdTag_PriceCategory = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PriceCategory).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemGRP"
                    GrdTag_ItemGRP = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemGRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The GrdTag_MC column is styled from the table regardless of the multi-godown
                ' flags that decided the txtMatCent controls above. Its visibility comes only from
                ' the row's Visible value.
                Case "GrdTag_MC"
                    GrdTag_MC = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MC).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' GrdTag_ItemAddFld1 to 3 are left-aligned columns with identical handling. Each
                ' has its own index field, so their rows can sit at any SrNo the table assigns.
                Case "GrdTag_ItemAddFld1"
                    GrdTag_ItemAddFld1 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemAddFld2"
                    GrdTag_ItemAddFld2 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemAddFld3"
                    GrdTag_ItemAddFld3 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' From GrdTag_ItemMRP onward most price and quantity columns are right-aligned.
                ' Here Visible is set before Width, which makes no difference because the two
                ' properties do not depend on each other.
                Case "GrdTag_ItemMRP"
                    GrdTag_ItemMRP = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_Qty is not exempt from the SkipItmQty raise. With that setting on, its
                ' grdTypes entry is at least 2, while the column itself is still styled and shown
                ' as the table says.
                Case "GrdTag_Qty"
                    GrdTag_Qty = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Qty).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_FreeQty and GrdTag_FreeUnit follow. GrdTag_FreeUnit is right-aligned,
                ' unlike GrdTag_Unit and GrdTag_AltUnit further down, which are left-aligned.
                Case "GrdTag_FreeQty"
                    GrdTag_FreeQty = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_FreeUnit"
                    GrdTag_FreeUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_MainQty is right-aligned and has its own index field, separate from
                ' GrdTag_Qty. It is also separate from GrdTag_BillMainQty, which the final section
                ' hides.
                Case "GrdTag_MainQty"
                    GrdTag_MainQty = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MainQty).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_Unit is left-aligned. It is one of the three columns the
                ' Hide_Item_Value_Vch pass re-applies, with the same alignment.
                Case "GrdTag_Unit"
                    GrdTag_Unit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Unit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_FreeMU"
                    GrdTag_FreeMU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The GrdTag_AltQty group (AltQty, AltUnit, FreeAU, ConFAU, ConFTypeAU and
                ' ListPriceAU) uses the same per-row pattern, each with its own index field.
                Case "GrdTag_AltQty"
                    GrdTag_AltQty = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_AltQty).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_AltUnit is left-aligned like GrdTag_Unit, whereas GrdTag_SubUnit below is
                ' right-aligned.
                Case "GrdTag_AltUnit"

                    GrdTag_AltUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_FreeAU"
                    GrdTag_FreeAU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFAU"
                    GrdTag_ConFAU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' GrdTag_ConFTypeAU is right-aligned like its neighbours, because alignment here
                ' is fixed per case in code, not read from the row.
                Case "GrdTag_ConFTypeAU"
                    GrdTag_ConFTypeAU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The GrdTag_SubQty group repeats the GrdTag_AltQty pattern with its own index
                ' fields, and GrdTag_SubUnit stays right-aligned.
                Case "GrdTag_SubQty"
                    GrdTag_SubQty = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_SubQty).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_SubUnit"
                    GrdTag_SubUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_FreeSU"
                    GrdTag_FreeSU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_FreeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFSU"
                    GrdTag_ConFSU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFTypeSU"
                    GrdTag_ConFTypeSU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPricesU"
                    GrdTag_ListPriceSU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_ListPriceAllUnit and GrdTag_RatePerUnit are single right-aligned columns
                ' with no per-unit variants among these cases.
                Case "GrdTag_ListPriceAllUnit"
                    GrdTag_ListPriceAllUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAllUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_RatePerUnit"
                    GrdTag_RatePerUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceSU"
                    GrdTag_ListPriceSU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    ''BCN
                Case "GrdTag_BCN"
                    ' GrdTag_BCN is right-aligned, whereas GrdTag_ItemSrno, set next, is
                    ' left-aligned. Both take their SrNo, caption, width and visibility from the
                    ' table.
                    GrdTag_BCN = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_BCN).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ''BCN
                Case "GrdTag_ItemSrno"
                    GrdTag_ItemSrno = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemSrno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Whatever this row sets for GrdTag_ItemMultiPriceLst is overwritten after the
                ' loop, where the column is renamed, hidden, set to width 120 and right-aligned. A
                ' Visible value of True or a caption stored for this GridID therefore has no
                ' lasting effect. Only the SrNo, kept in the index field, carries through.
                Case "GrdTag_ItemMultiPriceLst"
                    GrdTag_ItemMultiPriceLst = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' GrdTag_ItemMultiPriceName is not touched after the loop, unlike
                ' GrdTag_ItemMultiPriceLst, so its table settings stand.
                Case "GrdTag_ItemMultiPriceName"
                    GrdTag_ItemMultiPriceName = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' GrdTag_Para1 to GrdTag_Para5 are five left-aligned columns with identical
                ' handling. Each row sets its own index field, so they need not be adjacent in
                ' SrNo.
                Case "GrdTag_Para1"
                    GrdTag_Para1 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Para1).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para2"
                    GrdTag_Para2 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Para2).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para3"
                    GrdTag_Para3 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Para3).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para4"
                    GrdTag_Para4 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Para4).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para5"
                    GrdTag_Para5 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Para5).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Para5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_Discount1 to 5 alternate with GrdTag_DisAmt1 to 5, ten right-aligned
                ' columns in all. They are distinct from GrdTag_DiscountAmt1 to 5, which the final
                ' section hides and renames.
                Case "GrdTag_Discount1"
                    GrdTag_Discount1 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Discount1).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt1"
                    GrdTag_DisAmt1 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount2"
                    GrdTag_Discount2 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Discount2).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt2"
                    GrdTag_DisAmt2 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount3"
                    GrdTag_Discount3 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Discount3).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt3"
                    GrdTag_DisAmt3 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount4"
                    GrdTag_Discount4 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Discount4).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt4"
                    GrdTag_DisAmt4 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount5"
                    GrdTag_Discount5 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Discount5).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Discount5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt5"
                    GrdTag_DisAmt5 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' GrdTag_TotalDis and GrdTag_AfterDiscount close the discount columns, and both
                ' are right-aligned.
                Case "GrdTag_TotalDis"
                    GrdTag_TotalDis = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalDis).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_AfterDiscount"
                    GrdTag_AfterDiscount = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AfterDiscount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_Markup1 to 5 alternate with GrdTag_MarkAmt1 to 5 in the same way as the
                ' discount pairs above. GrdTag_MarkupAmt1 to 5 in the final section are separate
                ' index fields that end hidden.
                Case "GrdTag_Markup1"
                    GrdTag_Markup1 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Markup1).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt1"
                    GrdTag_MarkAmt1 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup2"
                    GrdTag_Markup2 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Markup2).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt2"
                    GrdTag_MarkAmt2 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup3"
                    GrdTag_Markup3 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Markup3).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt3"
                    GrdTag_MarkAmt3 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup4"
                    GrdTag_Markup4 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Markup4).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt4"
                    GrdTag_MarkAmt4 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup5"
                    GrdTag_Markup5 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Markup5).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Markup5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt5"
                    GrdTag_MarkAmt5 = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' GrdTag_TotalMrk and the following GrdTag_NetPriceAllUnit are right-aligned
                ' numeric columns.
                Case "GrdTag_TotalMrk"
                    GrdTag_TotalMrk = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TotalMrk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_NetPriceAllUnit"
                    GrdTag_NetPriceAllUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_PerUnitSelection and GrdTag_TrackingID set no alignment. These two
                ' columns therefore keep whatever DefaultCellStyle.Alignment they already had.
                Case "GrdTag_PerUnitSelection"
                    GrdTag_PerUnitSelection = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PerUnitSelection).Visible = rsTemp1.Fields("Visible").Value

                Case "GrdTag_TrackingID"
                    GrdTag_TrackingID = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TrackingID).Visible = rsTemp1.Fields("Visible").Value


                ' GrdTag_NetPriceMU is left-aligned, while GrdTag_NetPriceAU and GrdTag_NetPriceSU
                ' that follow are right-aligned.
                Case "GrdTag_NetPriceMU"
                    GrdTag_NetPriceMU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' From here to the end of the Select, Visible is assigned before Width. The order
                ' has no effect on the result.
                Case "GrdTag_NetPriceAU"
                    GrdTag_NetPriceAU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_NetPriceSU"
                    GrdTag_NetPriceSU = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_AmtBeforTax is styled from the table. Its counterpart
                ' GrdTag_AmtBeforTax_MultiCurr is not read from the table and is forced hidden in
                ' the final section.
                Case "GrdTag_AmtBeforTax"
                    GrdTag_AmtBeforTax = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AmtBeforTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The IGST, CessIGST and ACessIGST columns each come as a Per and Amt pair of
                ' right-aligned columns. Only the Amt columns have _MultiCurr partners in the
                ' final section; the Per columns do not.
                Case "GrdTag_IGSTPer"
                    GrdTag_IGSTPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_IGSTAmt"
                    GrdTag_IGSTAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_IGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CessIGSTPer"
                    GrdTag_CessIGSTPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CessIGSTAmt"
                    GrdTag_CessIGSTAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ACessIGSTPer"
                    GrdTag_ACessIGSTPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ACessIGSTAmt"
                    GrdTag_ACessIGSTAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The SGST pair comes before GrdTag_TaxPer and the CGST pair in this list. The
                ' order of cases does not matter, because rows are matched by GridID and applied
                ' in SrNo order.
                Case "GrdTag_SGSTPer"
                    GrdTag_SGSTPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_SGSTAmt"
                    GrdTag_SGSTAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_SGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_TaxPer"
                    GrdTag_TaxPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CGSTPer"
                    GrdTag_CGSTPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CGSTAmt"
                    GrdTag_CGSTAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_CGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_TaxType is right-aligned in code like the amounts around it.
                Case "GrdTag_TaxType"
                    GrdTag_TaxType = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_TaxType).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_TaxAmt"
                    GrdTag_TaxAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_TaxAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_NetAmt is one of the two GridIDs exempt from the SkipItmQty raise, so its
                ' grdTypes entry keeps the stored FldType even when that is 0 or 1.
                Case "GrdTag_NetAmt"
                    GrdTag_NetAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_NotionalPer and GrdTag_NotionalAmt are right-aligned. lblNotionalAmt
                ' above is only positioned on the lblQty line and gets no value in this method.
                Case "GrdTag_NotionalPer"
                    GrdTag_NotionalPer = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_NotionalAmt"
                    GrdTag_NotionalAmt = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' GrdTag_DisStructure and GrdTag_MarkStructure are right-aligned like the numeric
                ' columns.
                Case "GrdTag_DisStructure"
                    GrdTag_DisStructure = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_DisStructure).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_MarkStructure"
                    GrdTag_MarkStructure = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MarkStructure).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_MainUnit is right-aligned, unlike GrdTag_Unit, and it has its own index
                ' field.
                Case "GrdTag_MainUnit"
                    GrdTag_MainUnit = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' GrdTag_HSNCode is right-aligned. GrdTag_AccountPost, GrdTag_Alias and
                ' GrdTag_ItemMasterAlias after it are left-aligned.
                Case "GrdTag_HSNCode"
                    GrdTag_HSNCode = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_HSNCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_AccountPost"
                    GrdTag_AccountPost = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_AccountPost).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Alias"
                    GrdTag_Alias = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_Alias).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Alias).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemMasterAlias"
                    GrdTag_ItemMasterAlias = rsTemp1.Fields("SrNo").Value

                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Tag = rsTemp1.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Name = rsTemp1.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Visible = rsTemp1.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).Width = rsTemp1.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemMasterAlias).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
            ' Advances to the next row; without it the While would re-read the same row forever.
            rsTemp1.MoveNext()
        End While
        ' Closes the recordset before the variable is reused, whether or not the branch below
        ' runs.
        rsTemp1.Close()


        ' Runs only when Hide_Item_Value_Vch is on and InventryVchtype is 11, 4 or 39. For any
        ' other type, or with the setting off, the empty Else leaves the first pass's visibility
        ' in place.
        If (ConfUserControl.GeneralDetails.Hide_Item_Value_Vch = True) And (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) Then
            ' Hides every column from index 1 to the last, leaving column 0 as the table set it.
            ' Example: with 130 columns, indexes 1 to 129 are hidden. With a single column the
            ' range 1 to 0 is empty and nothing is hidden.
            For i = 1 To (KpGridW1.Grid.ColumnCount - 1)
                KpGridW1.Grid.Columns(i).Visible = False
            Next

            ' The first recordset was read to EOF and closed, so the settings are queried again to
            ' find the columns to bring back.
            rsTemp1 = C_EQ.RunSqlQueryReturn(" select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo ", 1)
            While Not rsTemp1.EOF
                ' Only GrdTag_ItmName, GrdTag_Qty and GrdTag_Unit are re-applied; every other
                ' column hidden above stays hidden. grdTypes and the SkipItmQty raise are not
                ' repeated here, so the types from the first pass stand.
                Select Case rsTemp1.Fields("GridID").Value

                    Case "GrdTag_ItmName"
                        ' Re-storing SrNo gives the same index as the first pass when the table
                        ' has not changed between the two reads.
                        GrdTag_ItmName = rsTemp1.Fields("SrNo").Value

                        KpGridW1.Grid.Columns(GrdTag_ItmName).Tag = rsTemp1.Fields("GridID").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Name = rsTemp1.Fields("Caption").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Width = rsTemp1.Fields("Width").Value
                        ' Visibility comes from the row, so these three columns reappear only if
                        ' the table marks them visible. A row with Visible False leaves its column
                        ' hidden like the rest.
                        KpGridW1.Grid.Columns(GrdTag_ItmName).Visible = rsTemp1.Fields("Visible").Value
                        KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "GrdTag_Qty"
                        GrdTag_Qty = rsTemp1.Fields("SrNo").Value

                        ' Caption, width and alignment are written again with the same values the
                        ' first pass gave, so only visibility differs from the first pass.
                        KpGridW1.Grid.Columns(GrdTag_Qty).Tag = rsTemp1.Fields("GridID").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Name = rsTemp1.Fields("Caption").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Width = rsTemp1.Fields("Width").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).Visible = rsTemp1.Fields("Visible").Value
                        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "GrdTag_Unit"
                        GrdTag_Unit = rsTemp1.Fields("SrNo").Value

                        KpGridW1.Grid.Columns(GrdTag_Unit).Tag = rsTemp1.Fields("GridID").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Name = rsTemp1.Fields("Caption").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Width = rsTemp1.Fields("Width").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).Visible = rsTemp1.Fields("Visible").Value
                        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End Select
                ' Advances the second pass.
                rsTemp1.MoveNext()
            End While
            ' Closed again; the variable is not read after this point.
            rsTemp1.Close()

        Else

        End If

        ' This runs after both passes, so it overrides the table for GrdTag_ItemMultiPriceLst.
        ' Name becomes the identifier string instead of the caption, and the column is hidden, 120
        ' wide and right-aligned, where the table case had left-aligned it.
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = "GrdTag_ItemMultiPriceLst"
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = "GrdTag_ItemMultiPriceLst"
        KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The columns from here on are not read from GridSetting, and this method never assigns
        ' their index fields, so each must already hold a valid column index. Each gets Name and
        ' Tag equal to its identifier, Visible False and a fixed width. If one of these indexes
        ' equals a SrNo styled in the loop, these settings win because they run last.
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridW1.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridW1.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' GrdTag_RefGrpCreditDays, like GrdTag_RefGrp, is hidden at width 120. The width has a
        ' visible effect only if other code later shows the column.
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Name = "GrdTag_RefGrpCreditDays"
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Width = 120
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).Tag = "GrdTag_RefGrpCreditDays"
        KpGridW1.Grid.Columns(GrdTag_RefGrpCreditDays).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The Saleman, SalemanMode, SalemanPer, SalemanAmt and SalemanApplied columns for slots 1
        ' to 3, fifteen in all, are set up here. All are hidden regardless of voucher type or POS
        ' mode.
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Name = "GrdTag_Saleman1"
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Saleman1).Tag = "GrdTag_Saleman1"
        KpGridW1.Grid.Columns(GrdTag_Saleman1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Saleman2).Name = "GrdTag_Saleman2"
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Saleman2).Tag = "GrdTag_Saleman2"
        KpGridW1.Grid.Columns(GrdTag_Saleman2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Saleman3).Name = "GrdTag_Saleman3"
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Saleman3).Tag = "GrdTag_Saleman3"
        KpGridW1.Grid.Columns(GrdTag_Saleman3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The three GrdTag_SalemanMode columns get width 100, the only columns in this section not
        ' set to 120.
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Name = "GrdTag_SalemanMode1"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).Tag = "GrdTag_SalemanMode1"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Name = "GrdTag_SalemanMode2"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).Tag = "GrdTag_SalemanMode2"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Name = "GrdTag_SalemanMode3"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).Tag = "GrdTag_SalemanMode3"
        KpGridW1.Grid.Columns(GrdTag_SalemanMode3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' GrdTag_SalemanPer1 to 3 go back to the section's usual width of 120.
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Name = "GrdTag_SalemanPer1"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).Tag = "GrdTag_SalemanPer1"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Name = "GrdTag_SalemanPer2"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).Tag = "GrdTag_SalemanPer2"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Name = "GrdTag_SalemanPer3"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).Tag = "GrdTag_SalemanPer3"
        KpGridW1.Grid.Columns(GrdTag_SalemanPer3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' GrdTag_SalemanAmt1 to 3 are hidden like the rest. Hiding a DataGridView column does not
        ' clear its cell values.
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Name = "GrdTag_SalemanAmt1"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).Tag = "GrdTag_SalemanAmt1"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Name = "GrdTag_SalemanAmt2"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).Tag = "GrdTag_SalemanAmt2"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Name = "GrdTag_SalemanAmt3"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).Tag = "GrdTag_SalemanAmt3"
        KpGridW1.Grid.Columns(GrdTag_SalemanAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' GrdTag_SalemanApplied1 to 3 close the Saleman group.
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Name = "GrdTag_SalemanApplied1"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).Tag = "GrdTag_SalemanApplied1"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Name = "GrdTag_SalemanApplied2"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).Tag = "GrdTag_SalemanApplied2"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Name = "GrdTag_SalemanApplied3"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).Tag = "GrdTag_SalemanApplied3"
        KpGridW1.Grid.Columns(GrdTag_SalemanApplied3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight




        ' The _MultiCurr columns parallel GrdTag_AmtBeforTax and the tax and net amount columns
        ' styled from the table. They are never read from GridSetting and end hidden at width 120.
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Name = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Tag = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Name = "GrdTag_IGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Tag = "GrdTag_IGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Name = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Tag = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Name = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Tag = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Name = "GrdTag_CGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Tag = "GrdTag_CGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Name = "GrdTag_SGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Tag = "GrdTag_SGSTAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Name = "GrdTag_TaxAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Tag = "GrdTag_TaxAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_TaxAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Name = "GrdTag_NetAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Visible = False
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Width = 120
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).Tag = "GrdTag_NetAmt_MultiCurr"
        KpGridW1.Grid.Columns(GrdTag_NetAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' GrdTag_CurrencyCode and GrdTag_CurrencyRate are right-aligned like the rest of this
        ' section. Every column here is hidden, so the alignment shows only if other code makes
        ' one visible.
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Name = "GrdTag_CurrencyCode"
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).Tag = "GrdTag_CurrencyCode"
        KpGridW1.Grid.Columns(GrdTag_CurrencyCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Name = "GrdTag_CurrencyRate"
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).Tag = "GrdTag_CurrencyRate"
        KpGridW1.Grid.Columns(GrdTag_CurrencyRate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Five GrdTag_DiscountAccountName columns, numbered 1 to 5 like GrdTag_Discount1 to 5, are
        ' all hidden at width 120.
        KpGridW1.Grid.Columns(GrdTag_DiscountAccountName1).Name = "GrdTag_DiscountAccountName1"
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

        ' Five GrdTag_MarkupAccountName columns, numbered like GrdTag_Markup1 to 5, get the same
        ' hidden setup as the discount account names.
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


        ' GrdTag_DiscountAmt1 to 5 are separate index fields from GrdTag_DisAmt1 to 5 configured
        ' in the loop. If any pair shared an index, this hidden setup would override the table's
        ' settings for that column.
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

        ' GrdTag_MarkupAmt1 to 5 likewise sit apart from GrdTag_MarkAmt1 to 5 and end hidden.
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

        ' Three GrdTag_OrginalTaxCategory columns with IGST, CGST and SGST suffixes come first,
        ' followed by three GrdTag_AccPostTax columns with the same suffixes. All six are hidden.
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

        ' GrdTag_ItemAfterBSundryAdjustment and GrdTag_ItemCostPriceBSundryAdjustment are hidden
        ' at width 120. This section works only on KpGridW1; KpGridW2 is only resized above.
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Name = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Tag = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Name = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Tag = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridW1.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The GrdTag_Bill quantity columns (BillMainQty, BillFreeMU, BillAltQty, BillFreeAU,
        ' BillSubQty, BillFreeSU) have their own index fields apart from the table-driven quantity
        ' columns and end hidden.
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


        ' GrdTag_BillMainPlusFree, GrdTag_BillAltPlusFree and GrdTag_BillSubPlusFree follow the
        ' same hidden pattern.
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

        ' GrdTag_CessAccPost and GrdTag_ACessAccPost are the last columns set. After them the grid
        ' holds the table's layout for the styled columns plus this fixed hidden set.
        KpGridW1.Grid.Columns(GrdTag_CessAccPost).Name = "GrdTag_CessAccPost"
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
