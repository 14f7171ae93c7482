' Lays out the voucher screen around KpGridConsumed and sets up that grid's columns for the
' current series. Controls are first placed either by stacking each row under the grid above it,
' when VchSer.EnablePOS is off, or at mostly constant tops for POS types 6, 7 and 8. The
' GridSetting rows of tmpSeriescode are then read in SrNo order. Each known GridID stores its
' column position in a form-level GrdTag_* field and styles that column, and grdTypes records each
' column's field type. A hide-values pass for types 11, 4 and 39 and a block of forced hidden
' helper columns run last and override the settings.
Imports ADODB
Imports ADODB.DataTypeEnum
Imports GALRAZO.ExecuteQuery
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; every input is form state. tmpGrdIndex sets the
    ''' column count, tmpSeriescode picks the GridSetting rows, and VchSer with InventryVchtype
    ''' chooses the layout, so each must hold the current series' values before the call. Every SrNo
    ''' read from GridSetting, and every GrdTag_* index touched in the closing block, is used
    ''' directly as a column index. Each must therefore be below tmpGrdIndex, or the Columns lookup
    ''' throws.
    ''' </summary>
    Private Sub gridcon3StkJrnl()

        ' The grid is shown and given a width of 1120 before any branch runs. Both the POS and
        ' non-POS layouts therefore share this width, and only the grid's top and height differ
        ' between them.
        KpGridConsumed.Visible = True
        KpGridConsumed.Width = 1120
        Dim i As Integer
        Dim pmAcccode(3) As String, tmpSrNo As String = ""
        Dim i_EM As Integer
        ' rsGrd is opened only by the hide-values pass near the end; the main settings read
        ' further down uses its own recordset, rsGrd1.
        Dim rsGrd As Recordset
        i = 0

        ' Material-centre controls depend on two switches. With multi-godown on and item-level MC
        ' off, the voucher-level lblMC and txtMatCent are shown. With both switches on, lblMC,
        ' txtMatCent, txtMatCent2 and lblType3 are hidden. With multi-godown off neither branch
        ' runs, so these controls keep whatever visibility they already had.
        If (GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False) Then

            lblMC.Visible = True 'MatCent
            txtMatCent.Visible = True 'MatCent

        ElseIf (GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True) Then

            lblMC.Visible = False 'MatCent
            txtMatCent.Visible = False 'MatCent
            txtMatCent2.Visible = False 'MatCent
            lblType3.Visible = False
        End If

        ' Setting ColumnCount first makes columns 0 to tmpGrdIndex - 1 exist. With tmpGrdIndex
        ' 120, for example, any SrNo from 0 to 119 can be styled below, and a settings row with
        ' SrNo 120 would fail at its first Columns lookup.
        KpGridConsumed.Grid.ColumnCount = tmpGrdIndex

        ' The header height starts at 23 and is replaced by VchSer.ColHeight only when that value
        ' is non-zero. A series with ColHeight 0 gets 23, and one with ColHeight 30 gets 30.
        KpGridConsumed.Grid.ColumnHeadersHeight = 23
        If VchSer.ColHeight = 0 Then
            KpGridConsumed.Grid.ColumnHeadersHeight = 23
        Else
            KpGridConsumed.Grid.ColumnHeadersHeight = VchSer.ColHeight
        End If

        ' The non-POS branch lays out every voucher type. POS series get a layout only for
        ' types 6, 7 and 8, in the block further down. Any other POS type gets no repositioning
        ' in this method.
        If VchSer.EnablePOS = False Then

            ' The KpGroup1 panel gets the same top 260, height 370, width 1150 and NavajoWhite
            ' colour here as in the POS block. cmdItemGenFirstRowAmt is made visible for every
            ' non-POS voucher type, not only the ones laid out specially below.
            KpGroup1.Visible = True
            KpGroup1.Top = 260
            KpGroup1.Height = 370
            KpGroup1.Width = 1150
            KpGroup1.BackColor = Color.NavajoWhite
            cmdItemGenFirstRowAmt.Visible = True

            ' Narration rows start at top 60. The second row sits lblRemark1's height plus 10
            ' below the first, so with a 13-pixel label both lblRemark2 and txtNarration2 land at
            ' 83. Both second-row controls take their offset from lblRemark1.Height, so changing
            ' that label's height moves the whole second row.
            txtNarration1.Top = 60
            lblRemark1.Top = 60
            lblRemark2.Top = lblRemark1.Top + lblRemark1.Height + 10
            txtNarration2.Top = txtNarration1.Top + lblRemark1.Height + 10

            ' For types 6, 7 and 8 the two narration rows are merged into one. txtNarration1 and
            ' lblRemark1 both move to the second row's top, and the second narration box and
            ' its label are hidden.
            If InventryVchtype = 6 Or InventryVchtype = 7 Or InventryVchtype = 8 Then
                ' With the 13-pixel example above, txtNarration1 and lblRemark1 both move from 60
                ' to 83. The one remaining narration row therefore takes the second row's place,
                ' and nothing is left at top 60 for type 8.
                txtNarration1.Top = lblRemark2.Top
                lblRemark1.Top = txtNarration2.Top
                ' The MC pair is lined up with the remark label's left edge, and txtMatCent starts
                ' 20 past lblMC's right edge. txtMatCent and txtMatCent2 are both set to 300 wide,
                ' and txtMatCent2's ListBox1 is also set to 300.
                lblMC.Left = lblRemark1.Left
                txtMatCent.Width = 300
                txtMatCent.Left = lblMC.Left + lblMC.Width + 20
                txtMatCent2.Width = 300
                txtMatCent2.ListBox1.Width = 300
                txtNarration2.Visible = False

                lblRemark2.Visible = False

                ' lblType3 and txtMatCent2 are chained after txtMatCent, each 20 past the right
                ' edge of the control before it. For example, lblMC at left 10 and 60 wide gives
                ' txtMatCent at 90, lblType3 at 410, and txtMatCent2 at 430 plus lblType3's width.
                ' These lefts only come out right because txtMatCent's width is set before them.
                lblType3.Left = txtMatCent.Left + txtMatCent.Width + 20
                txtMatCent2.Left = lblType3.Left + lblType3.Width + 20

                ' Types 6 and 7 add a BOM header. txtType2 goes beside the voucher number, and on
                ' the row at 60 the BOM list, job process, BOM quantity and BOM unit follow in
                ' that order. Each is placed after the right edge of the control before it.
                If InventryVchtype = 6 Or InventryVchtype = 7 Then
                    ' The BOM list, quantity and unit pairs are made visible for types 6 and 7
                    ' only. For type 8 their visibility is not touched here. The job process pair
                    ' is shown or hidden separately below, by two configuration flags.
                    lblBom.Visible = True : txtBomList.Visible = True
                    lblBomQty.Visible = True : txtBomQty.Visible = True
                    lblBomUnit.Visible = True : txtBomUnit.Visible = True
                    ' txtType2 moves onto the voucher-number row, 10 past txtVchNo's right edge,
                    ' and its tab index directly follows txtVchNo's. With txtVchNo at left 100 and
                    ' 120 wide, lblType2 lands at 230 and txtType2 at 240 plus lblType2's width.
                    lblType2.Top = lblVchno.Top
                    txtType2.Top = lblVchno.Top
                    txtType2.Width = 350
                    lblType2.Left = txtVchNo.Left + txtVchNo.Width + 10
                    txtType2.Left = lblType2.Left + lblType2.Width + 10
                    txtType2.TabIndex = txtVchNo.TabIndex + 1

                    ' The BOM row at top 60 lines up with the date column: lblBom takes lblDate's
                    ' left, and txtBomList takes txtDateNepali's left. Its tab index continues the
                    ' chain from txtType2. Each later control in this block takes the previous
                    ' one's index plus one, so inserting a control means renumbering everything
                    ' after it.
                    txtBomList.Top = 60
                    lblBom.Top = 60
                    lblBom.Left = lblDate.Left
                    txtBomList.Left = txtDateNepali.Left
                    txtBomList.Width = 350
                    txtBomList.TabIndex = txtType2.TabIndex + 1

                    ' txtJobProcess is placed 10 past txtBomList's right edge and first given
                    ' width 350. Its width changes to 180 below only when it is shown, and that
                    ' changes the position of everything placed after it on the row.
                    lblJobProcess.Top = 60
                    txtJobProcess.Top = 60
                    lblJobProcess.Left = txtBomList.Left + txtBomList.Width + 10
                    txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                    txtJobProcess.Width = 350
                    txtJobProcess.TabIndex = txtBomList.TabIndex + 1

                    ' The job process pair shows only when EnableManufactureFeatures and
                    ' EnableProcessManagement are both on. The controls after it are placed from
                    ' txtJobProcess's width either way. With txtJobProcess at left 500, lblBomQty
                    ' lands at 690 when the pair is shown (180 wide) and at 860 when it is hidden
                    ' (350 wide).
                    If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                        lblJobProcess.Visible = True
                        txtJobProcess.Visible = True
                        txtJobProcess.Width = 180
                    Else
                        lblJobProcess.Visible = False
                        txtJobProcess.Visible = False
                    End If

                    ' BOM quantity and then BOM unit follow on row 60. Each label sits 10 past the
                    ' previous text box, each text box sits 10 past its own label, and the tab
                    ' indexes continue the chain.
                    lblBomQty.Top = 60
                    txtBomQty.Top = 60
                    lblBomQty.Left = txtJobProcess.Left + txtJobProcess.Width + 10
                    txtBomQty.Left = lblBomQty.Left + lblBomQty.Width + 10
                    txtBomQty.TabIndex = txtJobProcess.TabIndex + 1

                    lblBomUnit.Top = 60
                    txtBomUnit.Top = 60
                    lblBomUnit.Left = txtBomQty.Left + txtBomQty.Width + 10
                    txtBomUnit.Left = lblBomUnit.Left + lblBomUnit.Width + 10
                    txtBomUnit.TabIndex = txtBomQty.TabIndex + 1

                    ' Row 86 takes lblType3 and the MC controls, keeping the lefts set earlier for
                    ' types 6 to 8, so the material-centre row sits directly under the BOM row.
                    ' txtMatCent2 comes after txtMatCent in tab order.
                    lblType3.Top = 86
                    lblMC.Top = 86
                    txtMatCent.Top = 86
                    txtMatCent.TabIndex = txtBomQty.TabIndex + 1
                    txtMatCent2.Top = 86
                    txtMatCent2.TabIndex = txtMatCent.TabIndex + 1

                    ' The merged narration row moves down again, to 112, below the MC row. For
                    ' types 6 and 7 the header rows are therefore at 60, 86 and 112, and the grid
                    ' starts at 140.
                    lblRemark1.Top = 112
                    txtNarration1.Top = 112
                    txtNarration1.TabIndex = txtMatCent2.TabIndex + 1

                    ' The later step that puts the grid 20 under lblItmConsumed skips types 6 and 7,
                    ' so this 140 is kept.
                    KpGridConsumed.Top = 140


                    ' These labels are placed from the grid's height as it stands before this
                    ' method resizes it. Further down, the non-POS path sets the height from
                    ' RowsShowItem and assigns the same six labels again, 30 below the new bottom.
                    ' The later assignment is what these tops end up as.
                    lblQty2.Top = KpGridConsumed.Height + KpGridConsumed.Top + 2
                    lblAmt2.Top = lblQty2.Top
                    lblAllQty2.Top = lblQty2.Top
                    lblNotionalAmt2.Top = lblQty2.Top
                    lblNetTaxAmt2.Top = lblQty2.Top
                    lblStk2.Top = lblQty2.Top

                End If

            End If


            ' lblItmConsumed is hidden, but its Top still anchors the grid: 90 + 20 puts the
            ' grid at 110 for every non-POS type except 6 and 7.
            lblItmConsumed.Visible = False
            lblItmConsumed.Top = 90

            If InventryVchtype <> 6 And InventryVchtype <> 7 Then
                KpGridConsumed.Top = lblItmConsumed.Top + 20
            End If

            ' Tab positions 11 and 12 are the same in both layouts, which puts the consumed grid
            ' directly before KpGridW1 in tab order.
            KpGridConsumed.TabIndex = 11
            KpGridW1.TabIndex = 12


            ' Each grid row counts as 22.2 pixels, plus one extra row, so RowsShowItem 9 gives 10
            ' × 22.2 = 222. The Double result is converted to the integer Height, so fractions are
            ' rounded: RowsShowItem 5 gives 133.2, stored as 133. RowsShowItem 0 still leaves a
            ' grid 22 high.
            KpGridConsumed.Height = (VchSer.RowsShowItem + 1) * 22.2
            ' The first totals row sits 30 below the grid's new bottom. With the grid at 110 and
            ' 222 high, lblQty2 and its five companions go to 362. For types 6 and 7, where the
            ' grid starts at 140, they go to 392.
            lblQty2.Top = KpGridConsumed.Height + KpGridConsumed.Top + 30
            lblAmt2.Top = lblQty2.Top
            lblAllQty2.Top = lblQty2.Top
            lblNotionalAmt2.Top = lblQty2.Top
            lblNetTaxAmt2.Top = lblQty2.Top
            lblStk2.Top = lblQty2.Top


            ' KpGridW1 starts one pixel under the first totals row, so its top also depends on
            ' lblQty2's own height. A top of 362 plus a 13-pixel label gives 376.
            KpGridW1.Top = lblQty2.Top + lblQty2.Height + 1
            ' lblItmGenerated stays hidden and is only placed 20 under the totals row. Here
            ' KpGridW1 is not positioned from it, unlike the POS block, where KpGridW1 hangs from
            ' this label.
            lblItmGenerated.Visible = False
            lblItmGenerated.Top = lblStk2.Top + 20

            ' The bill sundry grid KpGridW2 uses the same 22.2-per-row rule, driven by
            ' RowsShowBSun: 4 rows give 5 × 22.2 = 111. Its top is set further down, once the
            ' second totals row has been placed.
            KpGridW2.Height = (VchSer.RowsShowBSun + 1) * 22.2


            ' Only the quantity and amount labels of each totals row are made visible here. The
            ' all-quantity, notional, net tax and stock labels are moved, but they keep whatever
            ' visibility was set elsewhere.
            lblQty2.Visible = True
            lblAmt2.Visible = True

            ' The second totals row hangs one pixel under KpGridW1's bottom. KpGridW1's height,
            ' which this method does not set, therefore decides where everything below it goes.
            ' With KpGridW1 at 376 and 200 high, lblQty and its companions land at 577.
            lblQty.Top = KpGridW1.Height + KpGridW1.Top + 1
            lblAmt.Top = lblQty.Top
            lblAllQty.Top = lblQty.Top
            lblNotionalAmt.Top = lblQty.Top
            lblNetTaxAmt.Top = lblQty.Top
            lblStk.Top = lblQty.Top

            lblQty.Visible = True
            lblAmt.Visible = True

            ' KpGridW2 and lblNetTotal continue the stack, each one pixel below the item above it.
            ' With lblQty at 577 and 13 high, KpGridW2 starts at 591; at 111 high, it puts
            ' lblNetTotal at 703.
            KpGridW2.Top = lblQty.Top + lblQty.Height + 1
            lblNetTotal.Top = KpGridW2.Height + KpGridW2.Top + 1
            ' The side panel sits beside the bill sundry grid, as on the other vouchers, clear of the generated grid.
            TabControl1.Top = KpGridW2.Top


        End If


        ' The POS layout for types 6, 7 and 8 uses fixed positions instead of stacking on grid
        ' heights. The totals are at 245 and KpGridW1 at 285.
        If (VchSer.EnablePOS = True And (InventryVchtype = 6 Or InventryVchtype = 7 Or InventryVchtype = 8)) Then

            ' The POS path for types 6, 7 and 8 repeats the non-POS path's panel, button and
            ' narration placement with the same numbers. That includes narration rows at 60 and at
            ' 60 plus lblRemark1's height plus 10.
            KpGroup1.Visible = True
            KpGroup1.Top = 260
            KpGroup1.Height = 370
            KpGroup1.Width = 1150
            KpGroup1.BackColor = Color.NavajoWhite
            cmdItemGenFirstRowAmt.Visible = True

            txtNarration1.Top = 60
            lblRemark1.Top = 60
            lblRemark2.Top = lblRemark1.Top + lblRemark1.Height + 10
            txtNarration2.Top = txtNarration1.Top + lblRemark1.Height + 10


            ' This inner test repeats the outer condition, so inside the POS block the merged
            ' narration row and the MC placement are applied every time.
            If InventryVchtype = 6 Or InventryVchtype = 7 Or InventryVchtype = 8 Then
                txtNarration1.Top = lblRemark2.Top
                lblRemark1.Top = txtNarration2.Top
                lblMC.Left = lblRemark1.Left
                txtMatCent.Width = 300
                txtMatCent.Left = lblMC.Left + lblMC.Width + 20
                txtMatCent2.Width = 300
                txtMatCent2.ListBox1.Width = 300
                txtNarration2.Visible = False

                lblRemark2.Visible = False

                lblType3.Left = txtMatCent.Left + txtMatCent.Width + 20
                txtMatCent2.Left = lblType3.Left + lblType3.Width + 20
            End If


            ' The grid first goes 20 under the hidden lblItmConsumed, at 110, as in the non-POS
            ' path, before the next line moves it for types 6 and 7.
            lblItmConsumed.Visible = False
            lblItmConsumed.Top = 90
            KpGridConsumed.Top = lblItmConsumed.Top + 20
            ' In the POS layout types 6 and 7 put the grid at 130, not the 140 used without POS. The
            ' BOM header controls that the non-POS branch moves for them are not
            ' repositioned here.
            If InventryVchtype = 6 Or InventryVchtype = 7 Then KpGridConsumed.Top = 130
            KpGridConsumed.TabIndex = 11
            KpGridW1.TabIndex = 12

            ' Unlike the non-POS path, the first totals row is not derived from the grid's bottom.
            ' Changing RowsShowItem therefore changes the grid's height but leaves these totals at
            ' 245.
            lblQty2.Top = 245
            lblAmt2.Top = lblQty2.Top
            lblAllQty2.Top = lblQty2.Top
            lblNotionalAmt2.Top = lblQty2.Top
            lblNetTaxAmt2.Top = lblQty2.Top
            lblStk2.Top = lblQty2.Top


            ' lblItmGenerated stays hidden but anchors KpGridW1 in this block. 245 + 20 gives 265
            ' for the label, and 265 + 20 gives KpGridW1's top.
            lblItmGenerated.Visible = False
            lblItmGenerated.Top = lblStk2.Top + 20
            KpGridW1.Top = lblItmGenerated.Top + 20

            ' Both heights are set after the tops, using the same 22.2-per-row rule as the non-POS
            ' path. KpGridW2's top and lblNetTotal are not set in this block, so they keep their
            ' earlier positions.
            KpGridConsumed.Height = (VchSer.RowsShowItem + 1) * 22.2
            KpGridW2.Height = (VchSer.RowsShowBSun + 1) * 22.2


            lblQty2.Visible = True
            lblAmt2.Visible = True

            ' The second totals row still stacks under KpGridW1. With KpGridW1 at 285 and 200
            ' high, it lands at 486.
            lblQty.Top = KpGridW1.Height + KpGridW1.Top + 1
            lblAmt.Top = lblQty.Top
            lblAllQty.Top = lblQty.Top
            lblNotionalAmt.Top = lblQty.Top
            lblNetTaxAmt.Top = lblQty.Top
            lblStk.Top = lblQty.Top

            lblQty.Visible = True
            lblAmt.Visible = True
            ' Focus moves to txtType2 only on this POS path; the non-POS path sets no focus.
            ' Control.Focus does nothing while the control cannot receive focus, for example
            ' before the form is visible.
            txtType2.Focus()

        End If


        ' rsGrd1 holds the main settings read. It is opened just below and closed right after the
        ' loop that walks it.
        Dim rsGrd1 As ADODB.Recordset
        Dim SQL As String
        ' All GridSetting rows for the series come back in increasing SrNo, so columns are styled
        ' in order of their index. If two rows share a GridID, the later row's index and styling
        ' overwrite the earlier one's. Both the query and the styling depend on tmpSeriescode
        ' holding the current series code.
        SQL = " select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo "
        i_EM = 1
        rsGrd1 = C_EQ.RunSqlQueryReturn(SQL, i_EM)


        ' An empty result skips the loop entirely. Every GrdTag_* field then keeps whatever value
        ' it held before the call, and no column is styled from settings.
        Do While (rsGrd1.EOF = False)

            ' grdTypes is indexed by column position, so grdTypes(5) holds the FldType of
            ' whichever column has SrNo 5. It is set for every row, including GridIDs that match
            ' no Case below, so such columns get a type but no styling.
            grdTypes(rsGrd1.Fields("SrNo").Value) = rsGrd1.Fields("FldType").Value


            ' With SkipItmQty on, every column whose FldType is below 2 is raised to 2, except the
            ' item-name and net-amount columns. For example, a GrdTag_Qty row with FldType 0 ends
            ' with grdTypes 2, while GrdTag_ItmName with FldType 0 keeps 0. Only grdTypes changes;
            ' the column's visibility and styling below are unaffected.
            If (VchSer.SkipItmQty = True And rsGrd1.Fields("FldType").Value < 2 And rsGrd1.Fields("GridID").Value <> "GrdTag_ItmName" And rsGrd1.Fields("GridID").Value <> "GrdTag_NetAmt") Then
                grdTypes(rsGrd1.Fields("SrNo").Value) = 2
            End If

            ' Each Case copies the row's SrNo into the form-level index field of the same name,
            ' then styles that column from the row. A GrdTag_Qty row with SrNo 5, Caption Qty,
            ' Width 80 and Visible True sets GrdTag_Qty to 5 and gives column 5 the Tag
            ' GrdTag_Qty, the Name Qty, width 80, visible and right-aligned. Because the index is
            ' assigned first, every Columns call in the Case reaches that same column. A null
            ' Width or Visible would fail on assignment.
            Select Case rsGrd1.Fields("GridID").Value
                ' The item-name column ignores the Caption field. KpGridConsumed's column gets the
                ' Name Item Consumed, and the column at the same index in KpGridW1 gets Item
                ' Generated, so KpGridW1 must already have more than GrdTag_ItmName columns. Only
                ' that KpGridW1 column's Name is touched.
                Case "GrdTag_ItmName"
                    GrdTag_ItmName = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Name = "Item Consumed"
                    KpGridW1.Grid.Columns(GrdTag_ItmName).Name = "Item Generated"
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                ' The price category, item group and MC columns are left-aligned text. Apart from
                ' alignment, each follows the same steps as every other Case: index, Tag, Name
                ' from Caption, Width and Visible.
                Case "GrdTag_PriceCategory"
                    GrdTag_PriceCategory = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemGRP"
                    GrdTag_ItemGRP = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_MC"
                    GrdTag_MC = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                ' The three GrdTag_ItemAddFld columns each have their own index field and are
                ' left-aligned. A series with no row for one of them leaves that field and its
                ' column unchanged.
                Case "GrdTag_ItemAddFld1"
                    GrdTag_ItemAddFld1 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemAddFld2"
                    GrdTag_ItemAddFld2 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemAddFld3"
                    GrdTag_ItemAddFld3 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                ' The MRP column sets Visible before Width, unlike most Cases above. The two
                ' assignments are independent, so the order does not change the result. It is
                ' right-aligned like the other numeric columns.
                Case "GrdTag_ItemMRP"
                    GrdTag_ItemMRP = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_Qty is one of the three columns the hide-values pass restores. When that
                ' pass runs, this column's index and styling are set twice, both times from the
                ' same GridSetting row.
                Case "GrdTag_Qty"

                    GrdTag_Qty = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight


                ' GrdTag_FreeQty and GrdTag_FreeUnit are both right-aligned, the unit column as
                ' well as the quantity.
                Case "GrdTag_FreeQty"
                    GrdTag_FreeQty = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_FreeUnit"
                    GrdTag_FreeUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_MainQty is right-aligned. GrdTag_Unit, the next Case, is left-aligned.
                Case "GrdTag_MainQty"
                    GrdTag_MainQty = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_Unit, together with the item name and quantity, is one of the three
                ' columns whose settings are applied again after the hide-values pass for types
                ' 11, 4 and 39.
                Case "GrdTag_Unit"
                    GrdTag_Unit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                ' GrdTag_FreeMU and GrdTag_ListPriceMU are both right-aligned.
                Case "GrdTag_FreeMU"
                    GrdTag_FreeMU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' The GrdTag_AltQty group runs through GrdTag_AltUnit, GrdTag_FreeAU,
                ' GrdTag_ConFAU, GrdTag_ConFTypeAU and GrdTag_ListPriceAU. Only GrdTag_AltUnit is
                ' left-aligned; the rest are right-aligned.
                Case "GrdTag_AltQty"
                    GrdTag_AltQty = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_AltUnit"
                    GrdTag_AltUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_FreeAU"
                    GrdTag_FreeAU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFAU"
                    GrdTag_ConFAU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFTypeAU"
                    GrdTag_ConFTypeAU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' The GrdTag_SubQty group, with GrdTag_SubUnit, GrdTag_FreeSU, GrdTag_ConFSU and
                ' GrdTag_ConFTypeSU, is right-aligned throughout. That includes GrdTag_SubUnit,
                ' whereas GrdTag_AltUnit above is left-aligned.
                Case "GrdTag_SubQty"
                    GrdTag_SubQty = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_SubUnit"
                    GrdTag_SubUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_FreeSU"
                    GrdTag_FreeSU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ConFSU"
                    GrdTag_ConFSU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ConFTypeSU"
                    GrdTag_ConFTypeSU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPricesU"
                    GrdTag_ListPriceSU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_ListPriceAllUnit and GrdTag_RatePerUnit are right-aligned and follow the
                ' usual steps.
                Case "GrdTag_ListPriceAllUnit"
                    GrdTag_ListPriceAllUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_RatePerUnit"
                    GrdTag_RatePerUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceSU"
                    GrdTag_ListPriceSU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_BCN is right-aligned, while GrdTag_ItemSrno, the next Case, is
                ' left-aligned.
                Case "GrdTag_BCN"
                    GrdTag_BCN = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ItemSrno"
                    GrdTag_ItemSrno = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft


                ' The multi-price columns are styled from settings here, but
                ' GrdTag_ItemMultiPriceLst is set again after the loop. Whatever its settings row
                ' says, it ends hidden, 120 wide and right-aligned, with its GridID as both Name
                ' and Tag.
                Case "GrdTag_ItemMultiPriceLst"
                    GrdTag_ItemMultiPriceLst = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemMultiPriceName"
                    GrdTag_ItemMultiPriceName = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                ' GrdTag_Para1 to GrdTag_Para5 are five left-aligned columns, each with its own
                ' index field.
                Case "GrdTag_Para1"
                    GrdTag_Para1 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para2"
                    GrdTag_Para2 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para3"
                    GrdTag_Para3 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para4"
                    GrdTag_Para4 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para5"
                    GrdTag_Para5 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' Discount columns come in numbered pairs, GrdTag_DiscountN and GrdTag_DisAmtN for
                ' N from 1 to 5, all right-aligned. Matching is by exact GridID, so a settings row
                ' must use these names as written for its column to be styled.
                Case "GrdTag_Discount1"
                    GrdTag_Discount1 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt1"
                    GrdTag_DisAmt1 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_Discount2"
                    GrdTag_Discount2 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt2"
                    GrdTag_DisAmt2 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount3"
                    GrdTag_Discount3 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt3"
                    GrdTag_DisAmt3 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Discount4"
                    GrdTag_Discount4 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt4"
                    GrdTag_DisAmt4 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Discount5"
                    GrdTag_Discount5 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_DisAmt5"
                    GrdTag_DisAmt5 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_TotalDis and GrdTag_AfterDiscount close the discount group and are
                ' right-aligned.
                Case "GrdTag_TotalDis"
                    GrdTag_TotalDis = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_AfterDiscount"
                    GrdTag_AfterDiscount = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' Markup columns follow the discount layout: GrdTag_MarkupN with GrdTag_MarkAmtN
                ' for N from 1 to 5, all right-aligned. They are separate from the
                ' GrdTag_MarkupAmtN columns hidden after the loop, which no Case here matches.
                Case "GrdTag_Markup1"
                    GrdTag_Markup1 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt1"
                    GrdTag_MarkAmt1 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup2"
                    GrdTag_Markup2 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt2"
                    GrdTag_MarkAmt2 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup3"
                    GrdTag_Markup3 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt3"
                    GrdTag_MarkAmt3 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup4"
                    GrdTag_Markup4 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt4"
                    GrdTag_MarkAmt4 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Markup5"
                    GrdTag_Markup5 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkAmt5"
                    GrdTag_MarkAmt5 = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_TotalMrk closes the markup group and is right-aligned.
                Case "GrdTag_TotalMrk"
                    GrdTag_TotalMrk = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_NetPriceAllUnit is right-aligned.
                Case "GrdTag_NetPriceAllUnit"
                    GrdTag_NetPriceAllUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' GrdTag_PerUnitSelection and GrdTag_TrackingID, the next Case, set no alignment.
                ' Their cells keep whatever DefaultCellStyle alignment the column already had.
                Case "GrdTag_PerUnitSelection"
                    GrdTag_PerUnitSelection = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Visible = rsGrd1.Fields("Visible").Value

                Case "GrdTag_TrackingID"
                    GrdTag_TrackingID = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Visible = rsGrd1.Fields("Visible").Value
                ' Of the three net price columns, GrdTag_NetPriceMU is set MiddleLeft, while
                ' GrdTag_NetPriceAU and GrdTag_NetPriceSU are set MiddleRight.
                Case "GrdTag_NetPriceMU"
                    GrdTag_NetPriceMU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_NetPriceAU"
                    GrdTag_NetPriceAU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_NetPriceSU"
                    GrdTag_NetPriceSU = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' From GrdTag_AmtBeforTax onward, each Case sets Visible before Width, with the
                ' same result as the other order. Every tax column styled from here on is
                ' right-aligned.
                Case "GrdTag_AmtBeforTax"
                    GrdTag_AmtBeforTax = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' IGST columns come as percent and amount index pairs: GrdTag_IGSTPer with
                ' GrdTag_IGSTAmt, GrdTag_CessIGSTPer with GrdTag_CessIGSTAmt, and
                ' GrdTag_ACessIGSTPer with GrdTag_ACessIGSTAmt. Their _MultiCurr amount columns
                ' use separate index fields and are forced hidden after the loop.
                Case "GrdTag_IGSTPer"
                    GrdTag_IGSTPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_IGSTAmt"
                    GrdTag_IGSTAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CessIGSTPer"
                    GrdTag_CessIGSTPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CessIGSTAmt"
                    GrdTag_CessIGSTAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ACessIGSTPer"
                    GrdTag_ACessIGSTPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_ACessIGSTAmt"
                    GrdTag_ACessIGSTAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' SGST and CGST each store a percent and an amount index. GrdTag_TaxPer sits
                ' between them among the Cases, but Case order does not matter, because each row
                ' is matched by its GridID string.
                Case "GrdTag_SGSTPer"
                    GrdTag_SGSTPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_SGSTAmt"
                    GrdTag_SGSTAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TaxPer"
                    GrdTag_TaxPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CGSTPer"
                    GrdTag_CGSTPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_CGSTAmt"
                    GrdTag_CGSTAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_TaxType and GrdTag_TaxAmt are right-aligned.
                Case "GrdTag_TaxType"
                    GrdTag_TaxType = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_TaxAmt"
                    GrdTag_TaxAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' GrdTag_NetAmt is one of the two columns exempt from the SkipItmQty type change,
                ' so its grdTypes entry keeps the FldType from settings.
                Case "GrdTag_NetAmt"
                    GrdTag_NetAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_NotionalPer and GrdTag_NotionalAmt form one more right-aligned percent
                ' and amount pair.
                Case "GrdTag_NotionalPer"
                    GrdTag_NotionalPer = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_NotionalAmt"
                    GrdTag_NotionalAmt = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_DisStructure and GrdTag_MarkStructure are right-aligned.
                Case "GrdTag_DisStructure"
                    GrdTag_DisStructure = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_MarkStructure"
                    GrdTag_MarkStructure = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                ' GrdTag_MainUnit is right-aligned, unlike GrdTag_Unit above, and GrdTag_HSNCode
                ' is right-aligned as well.
                Case "GrdTag_MainUnit"
                    GrdTag_MainUnit = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_HSNCode"
                    GrdTag_HSNCode = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' GrdTag_AccountPost, GrdTag_Alias and GrdTag_ItemMasterAlias are the last Cases
                ' and are left-aligned. There is no Case Else, so a GridID that matches nothing
                ' leaves its column as it was, apart from grdTypes.
                Case "GrdTag_AccountPost"
                    GrdTag_AccountPost = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_Alias"
                    GrdTag_Alias = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Case "GrdTag_ItemMasterAlias"
                    GrdTag_ItemMasterAlias = rsGrd1.Fields("SrNo").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Tag = rsGrd1.Fields("GridID").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Name = rsGrd1.Fields("Caption").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Visible = rsGrd1.Fields("Visible").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Width = rsGrd1.Fields("Width").Value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            End Select

            ' MoveNext must stay at the end of the loop body. Without it EOF never turns true, and
            ' the loop keeps reading the same row.
            rsGrd1.MoveNext()


        Loop
        ' The settings recordset is closed before the hide-values pass opens its own, so the two
        ' reads never overlap.
        rsGrd1.Close()


        ' For voucher types 11, 4 and 39 with Hide_Item_Value_Vch on, every column from index 1 to
        ' the last is hidden. Only the item-name, quantity and unit columns are then restored from
        ' settings. In a 120-column grid, columns 1 to 119 are hidden and at most three return,
        ' each only if its Visible field is true.
        If NewGlobalConstant.ConfUserControl.GeneralDetails.Hide_Item_Value_Vch = True And (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) Then
            ' The loop reuses i, declared at the top of the method, and starts at 1, so column 0
            ' keeps whatever visibility it had.
            For i = 1 To KpGridConsumed.Grid.ColumnCount - 1
                KpGridConsumed.Grid.Columns(i).Visible = False
            Next
            Dim SQL1 As String
            ' The first recordset is already closed after the settings loop, so the same
            ' settings are read again for the restore pass.
            SQL1 = " select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo "
            i_EM = 1
            rsGrd = C_EQ.RunSqlQueryReturn(SQL1, i_EM)
            ' Only three GridIDs are matched in this pass. Every other row is passed over, so its
            ' column stays hidden whatever its Visible setting says.
            Do While (rsGrd.EOF = False)
                Select Case rsGrd.Fields("GridID").Value
                    ' In this pass only KpGridConsumed's item column is renamed; KpGridW1's Item
                    ' Generated name from the first pass is left in place.
                    Case "GrdTag_ItmName"
                        GrdTag_ItmName = rsGrd.Fields("SrNo").Value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Tag = rsGrd.Fields("GridID").Value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Name = "Item Consumed"
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Width = rsGrd.Fields("Width").Value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Visible = rsGrd.Fields("Visible").Value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                    Case "GrdTag_Qty"
                        GrdTag_Qty = rsGrd.Fields("SrNo").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Tag = rsGrd.Fields("GridID").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Name = rsGrd.Fields("Caption").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Width = rsGrd.Fields("Width").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Visible = rsGrd.Fields("Visible").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                    Case "GrdTag_Unit"

                        GrdTag_Unit = rsGrd.Fields("SrNo").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Tag = rsGrd.Fields("GridID").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Name = rsGrd.Fields("Caption").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Width = rsGrd.Fields("Width").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Visible = rsGrd.Fields("Visible").Value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

                End Select
                rsGrd.MoveNext()
            Loop
            rsGrd.Close()

        Else

        End If
        ' From here on, helper columns are set unconditionally, after both settings passes, so
        ' these values win over any GridSetting row for the same index. Apart from
        ' GrdTag_ItemMultiPriceLst, none of the indexes below is assigned in this method, so each
        ' must already hold a position below tmpGrdIndex.
        KpGridConsumed.Grid.Columns(GrdTag_QC_MainQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_AltQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_SubQty).Visible = False
        ' The multi-price list column gets its GridID as both Name and Tag. A lookup by either
        ' string therefore finds it even when settings gave it a different Caption.
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = "GrdTag_ItemMultiPriceLst"
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = "GrdTag_ItemMultiPriceLst"
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        ' GrdTag_RefGrp and GrdTag_RefGrpCreditDays are hidden, 120 wide, right-aligned, and named
        ' and tagged with their own field names.
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Name = "GrdTag_RefGrpCreditDays"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Tag = "GrdTag_RefGrpCreditDays"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' The GrdTag_Saleman group has three numbered slots, each with five hidden columns:
        ' GrdTag_SalemanN, GrdTag_SalemanModeN, GrdTag_SalemanPerN, GrdTag_SalemanAmtN and
        ' GrdTag_SalemanAppliedN. That makes fifteen columns, each named and tagged with its field
        ' name.
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Name = "GrdTag_Saleman1"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Tag = "GrdTag_Saleman1"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Name = "GrdTag_Saleman2"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Tag = "GrdTag_Saleman2"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Name = "GrdTag_Saleman3"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Tag = "GrdTag_Saleman3"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        ' The three GrdTag_SalemanMode columns are the only helper columns given width 100; every
        ' other column in this block gets 120.
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Name = "GrdTag_SalemanMode1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Width = 100
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Tag = "GrdTag_SalemanMode1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Name = "GrdTag_SalemanMode2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Width = 100
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Tag = "GrdTag_SalemanMode2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Name = "GrdTag_SalemanMode3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Width = 100
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Tag = "GrdTag_SalemanMode3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Name = "GrdTag_SalemanPer1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Tag = "GrdTag_SalemanPer1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Name = "GrdTag_SalemanPer2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Tag = "GrdTag_SalemanPer2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Name = "GrdTag_SalemanPer3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Tag = "GrdTag_SalemanPer3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Name = "GrdTag_SalemanAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Tag = "GrdTag_SalemanAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Name = "GrdTag_SalemanAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Tag = "GrdTag_SalemanAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Name = "GrdTag_SalemanAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Tag = "GrdTag_SalemanAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Name = "GrdTag_SalemanApplied1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Tag = "GrdTag_SalemanApplied1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Name = "GrdTag_SalemanApplied2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Tag = "GrdTag_SalemanApplied2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Name = "GrdTag_SalemanApplied3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Tag = "GrdTag_SalemanApplied3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' The _MultiCurr columns share base names with amount columns styled above:
        ' GrdTag_AmtBeforTax, the IGST, cess, CGST, SGST and tax amounts, and GrdTag_NetAmt. They
        ' use separate index fields and are always hidden here.
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Name = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Tag = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Name = "GrdTag_IGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Tag = "GrdTag_IGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Name = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Tag = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Name = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Tag = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Name = "GrdTag_CGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Tag = "GrdTag_CGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Name = "GrdTag_SGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Tag = "GrdTag_SGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Name = "GrdTag_TaxAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Tag = "GrdTag_TaxAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Name = "GrdTag_NetAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Tag = "GrdTag_NetAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' GrdTag_CurrencyCode and GrdTag_CurrencyRate are hidden and right-aligned, the code
        ' column included, like the rest of this block.
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Name = "GrdTag_CurrencyCode"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Tag = "GrdTag_CurrencyCode"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Name = "GrdTag_CurrencyRate"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Tag = "GrdTag_CurrencyRate"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        ' There are five GrdTag_DiscountAccountName and five GrdTag_MarkupAccountName columns,
        ' numbered 1 to 5 to match the discount and markup numbering of the columns styled from
        ' settings.
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Name = "GrdTag_DiscountAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Tag = "GrdTag_DiscountAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Name = "GrdTag_DiscountAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Tag = "GrdTag_DiscountAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Name = "GrdTag_DiscountAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Tag = "GrdTag_DiscountAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Name = "GrdTag_DiscountAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Tag = "GrdTag_DiscountAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Name = "GrdTag_DiscountAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Tag = "GrdTag_DiscountAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Name = "GrdTag_MarkupAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Tag = "GrdTag_MarkupAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Name = "GrdTag_MarkupAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Tag = "GrdTag_MarkupAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Name = "GrdTag_MarkupAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Tag = "GrdTag_MarkupAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Name = "GrdTag_MarkupAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Tag = "GrdTag_MarkupAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Name = "GrdTag_MarkupAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Tag = "GrdTag_MarkupAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' GrdTag_DiscountAmt1 to 5 and GrdTag_MarkupAmt1 to 5 are hidden columns with their own
        ' index fields. They are distinct from the GrdTag_DisAmtN and GrdTag_MarkAmtN columns
        ' styled from settings.
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Name = "GrdTag_DiscountAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Tag = "GrdTag_DiscountAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Name = "GrdTag_DiscountAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Tag = "GrdTag_DiscountAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Name = "GrdTag_DiscountAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Tag = "GrdTag_DiscountAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Name = "GrdTag_DiscountAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Tag = "GrdTag_DiscountAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Name = "GrdTag_DiscountAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Tag = "GrdTag_DiscountAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Name = "GrdTag_MarkupAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Tag = "GrdTag_MarkupAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Name = "GrdTag_MarkupAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Tag = "GrdTag_MarkupAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Name = "GrdTag_MarkupAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Tag = "GrdTag_MarkupAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Name = "GrdTag_MarkupAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Tag = "GrdTag_MarkupAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Name = "GrdTag_MarkupAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Tag = "GrdTag_MarkupAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' There is one GrdTag_OrginalTaxCategory column each for IGST, CGST and SGST, all hidden.
        ' The name, spelled as it stands, is used for both Name and Tag, so any lookup by string
        ' must use that exact spelling.
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Name = "GrdTag_OrginalTaxCategory_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Tag = "GrdTag_OrginalTaxCategory_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Name = "GrdTag_OrginalTaxCategory_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Tag = "GrdTag_OrginalTaxCategory_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Name = "GrdTag_OrginalTaxCategory_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Tag = "GrdTag_OrginalTaxCategory_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        ' GrdTag_AccPostTax_IGST, _CGST and _SGST follow the same three-way split and are hidden.
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Name = "GrdTag_AccPostTax_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Tag = "GrdTag_AccPostTax_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Name = "GrdTag_AccPostTax_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Tag = "GrdTag_AccPostTax_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Name = "GrdTag_AccPostTax_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Tag = "GrdTag_AccPostTax_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' GrdTag_ItemAfterBSundryAdjustment and GrdTag_ItemCostPriceBSundryAdjustment are two more
        ' hidden, right-aligned columns set up the same way.
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Name = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Tag = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Name = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Tag = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight


        ' The GrdTag_Bill columns are GrdTag_BillMainQty, GrdTag_BillAltQty and GrdTag_BillSubQty,
        ' their three Free columns, and three PlusFree columns: nine hidden columns in all.
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Name = "GrdTag_BillMainQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Tag = "GrdTag_BillMainQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Name = "GrdTag_BillFreeMU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Tag = "GrdTag_BillFreeMU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Name = "GrdTag_BillAltQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Tag = "GrdTag_BillAltQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Name = "GrdTag_BillFreeAU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Tag = "GrdTag_BillFreeAU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Name = "GrdTag_BillSubQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Tag = "GrdTag_BillSubQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Name = "GrdTag_BillFreeSU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Tag = "GrdTag_BillFreeSU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Name = "GrdTag_BillMainPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Tag = "GrdTag_BillMainPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Name = "GrdTag_BillAltPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Tag = "GrdTag_BillAltPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Name = "GrdTag_BillSubPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Tag = "GrdTag_BillSubPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        ' The QC quantity columns end hidden, as do GrdTag_CessAccPost and GrdTag_ACessAccPost.
        ' For all five, visibility is the only property set in this method; their Name, Width and
        ' Tag stay as they were.
        KpGridConsumed.Grid.Columns(GrdTag_QC_MainQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_AltQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_SubQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CessAccPost).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ACessAccPost).Visible = False
    End Sub
End Class
