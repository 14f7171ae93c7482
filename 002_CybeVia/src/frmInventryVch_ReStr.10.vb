' Configures the consumed-items grid of an inventory voucher form and lays out the controls around
' it. The procedure first places header fields, KpGridConsumed, KpGridW1, KpGridW2 and their
' totals rows, choosing one of two layouts from VchSer.EnablePOS and InventryVchtype. It then
' walks the GridSetting rows of the current series in SrNo order. For every row it records a
' column type in grdTypes, and for each known GridID it stores the column index in a form-level
' GrdTag_* variable and applies caption, width, visibility and alignment. An optional hide pass
' and a closing block of fixed hidden columns follow; each stage overwrites earlier ones for the
' same column, so their order decides the final state.
Imports GALRAZO
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads form state that must be set before the call: tmpGrdIndex, tmpSeriescode,
    ''' InventryVchtype, VchSer and the configuration objects. Each GrdTag_* value written or read
    ''' here is used directly as an index into KpGridConsumed.Grid.Columns, so each must be below
    ''' tmpGrdIndex when it is reached. The DataGridView column collection throws
    ''' ArgumentOutOfRangeException for any index outside that range, which would abandon the
    ''' procedure part way through the layout or column setup.
    ''' </summary>
    Private Sub gridcon3StkJrnl()

        ' Width 1120 is set once here and is never changed below; the layout branches only move
        ' the grid, set its height and assign its tab stop.
        KpGridConsumed.Visible = True
        KpGridConsumed.Width = 1120

        Dim fld(3) As String
        Dim Query$
        Dim i As Integer
        ' rs holds one ADODB recordset at a time: first the settings rows for the series, then,
        ' only under the hide option, a second copy of the same rows.
        Dim rs As ADODB.Recordset
        Dim intColumnCount As Integer
        Dim ROC As Color
        Dim strQuery As String
        Dim ItmConsumeID As Integer
        Dim j As Integer
        
        ' With multi-godown on and item-level material centres off, the voucher-level
        ' material-centre label and box are shown. With both on, every header material-centre
        ' control is hidden, the second box and lblType3 included. With multi-godown off, neither
        ' branch runs, so these controls keep whatever visibility they already had, while the
        ' layout code below still positions them.
        If ConfInventoryVij.EnableMultiGodown = True And ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False Then
            lblMC.Visible = True : txtMatCent.Visible = True
        ElseIf ConfInventoryVij.EnableMultiGodown = True And ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then
            lblMC.Visible = False
            txtMatCent.Visible = False
            txtMatCent2.Visible = False
            lblType3.Visible = False
        End If
        ' The column count must be set before any column is touched. Every index used later,
        ' whether it comes from GridSetting.SrNo or from a GrdTag_* variable, has to be below
        ' tmpGrdIndex; with tmpGrdIndex 150, indices 0 to 149 are valid. If the grid previously
        ' had more columns than tmpGrdIndex, setting a lower ColumnCount removes the surplus
        ' columns from the end.
        KpGridConsumed.Grid.ColumnCount = tmpGrdIndex

        ' Header height starts at 23 pixels and is replaced by VchSer.ColHeight only when that
        ' value is non-zero. For example, ColHeight 0 keeps 23 and ColHeight 30 gives a 30-pixel
        ' header row. The grid heights computed later from the row counts do not take this value
        ' into account.
        KpGridConsumed.Grid.ColumnHeadersHeight = 23
        If VchSer.ColHeight = 0 Then
            KpGridConsumed.Grid.ColumnHeadersHeight = 23
        Else
            KpGridConsumed.Grid.ColumnHeadersHeight = VchSer.ColHeight
        End If

        ' Non-POS layout. Positions are absolute pixels, and most later Top values are chained
        ' from controls placed just before them, so these statements must keep their order; moving
        ' or resizing an earlier control shifts everything derived from it. The block runs for
        ' every voucher type when POS is off. Stock journals and material receipt notes get extra
        ' header arrangement inside it.
        If VchSer.EnablePOS = False Then
            KpGroup1.Visible = True
            ' KpGroup1 gets Top 260, height 370, width 1150 and a NavajoWhite background. The POS
            ' branch below repeats exactly these values, so a change to this frame belongs in both
            ' places.
            KpGroup1.Top = 260
            KpGroup1.Height = 370
            KpGroup1.Width = 1150
            KpGroup1.BackColor = Color.NavajoWhite
            cmdItemGenFirstRowAmt.Visible = True
            ' Default two-row remark layout: row one sits at Top 60, and row two sits one label
            ' height plus 10 pixels lower. With lblRemark1.Height 20, row two sits at 90. Both
            ' row-two Tops derive from lblRemark1's height, so resizing that label moves the
            ' second row.
            txtNarration1.Top = 60
            lblRemark1.Top = 60
            lblRemark2.Top = lblRemark1.Top + lblRemark1.Height + 10
            txtNarration2.Top = txtNarration1.Top + lblRemark1.Height + 10

            ' Stock journals and material receipt notes drop the second remark. Narration 1 and
            ' its label take the row-two position just computed, which is why they must be
            ' assigned after it, and the freed first row goes to the material-centre controls.
            ' Narration 2 and its label are then hidden but keep the Tops set above.
            If InventryVchtype = StkJrn Or InventryVchtype = MatrlRcptNote Then
                txtNarration1.Top = lblRemark2.Top
                lblRemark1.Top = txtNarration2.Top
                ' Material-centre controls run left to right from lblRemark1.Left with 20-pixel
                ' gaps: lblMC, txtMatCent (300 wide), lblType3, then txtMatCent2 (300 wide). For
                ' example, lblMC at 10 and 80 wide puts txtMatCent at 110 and lblType3 at 430. A
                ' 60-wide lblType3 then puts txtMatCent2 at 510. Only Left is set here; their Top
                ' is assigned in the stock-journal branch alone, so for material receipt notes
                ' they keep the Top they already had.
                lblMC.Left = lblRemark1.Left
                txtMatCent.Width = 300
                txtMatCent.Left = lblMC.Left + lblMC.Width + 20
                txtMatCent2.Width = 300
                ' The ListBox1 member of txtMatCent2 is given the same 300-pixel width as the box
                ' itself.
                txtMatCent2.ListBox1.Width = 300
                txtNarration2.Visible = False
                lblRemark2.Visible = False
                lblType3.Left = txtMatCent.Left + txtMatCent.Width + 20
                txtMatCent2.Left = lblType3.Left + lblType3.Width + 20
                ' Stock-journal header. Fields are packed onto rows at Top 60, 86 and 112, with
                ' the grid at 140. Each TabIndex is chained from the field set just before it,
                ' starting one after txtVchNo, so Tab moves through txtType2, the BOM list, job
                ' process, BOM quantity and the fields after them before reaching the grids.
                If InventryVchtype = StkJrn Then
                    ' txtType2 goes on the voucher-number row, 10 pixels right of txtVchNo, with
                    ' its label between them. For example, txtVchNo at Left 100 and 120 wide puts
                    ' lblType2 at 230. With a 50-wide label, txtType2 lands at 290.
                    lblType2.Top = lblVchno.Top
                    txtType2.Top = lblVchno.Top
                    txtType2.Width = 350
                    lblType2.Left = txtVchNo.Left + txtVchNo.Width + 10
                    txtType2.Left = lblType2.Left + lblType2.Width + 10
                    txtType2.TabIndex = txtVchNo.TabIndex + 1

                    ' The BOM list opens row one. It is aligned with the date label and date box
                    ' by copying their Left values, so moving the date fields moves it too. Its
                    ' width of 350 decides where the job-process pair starts.
                    txtBomList.Top = 60
                    lblBom.Top = 60
                    lblBom.Left = lblDate.Left
                    txtBomList.Left = txtDateNepali.Left
                    txtBomList.Width = 350
                    txtBomList.TabIndex = txtType2.TabIndex + 1


                    ' The job-process pair starts 10 pixels after the BOM list, with the box 5
                    ' pixels after its label. For example, the BOM list at Left 300 and 350 wide
                    ' puts lblJobProcess at 660. With a 60-wide label, txtJobProcess lands at 725.
                    lblJobProcess.Top = 60
                    txtJobProcess.Top = 60
                    lblJobProcess.Left = txtBomList.Left + txtBomList.Width + 10
                    txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                    txtJobProcess.Width = 350

                    txtJobProcess.TabIndex = txtBomList.TabIndex + 1

                    ' The job-process pair is visible only when both manufacture features and
                    ' process management are enabled, and it is then narrowed to 180. When either
                    ' flag is off the pair is hidden, but its Left and its 350 width stay in place
                    ' and still feed the positions computed next.
                    If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                        lblJobProcess.Visible = True
                        txtJobProcess.Visible = True
                        txtJobProcess.Width = 180
                    Else
                        lblJobProcess.Visible = False
                        txtJobProcess.Visible = False
                    End If


                    ' BOM quantity and unit are chained from txtJobProcess whether that box is
                    ' visible or not. For example, txtJobProcess at 725 puts lblBomQty at 915 when
                    ' it is shown (width 180) and at 1085 when it is hidden (width 350). The unit
                    ' pair then follows the quantity box the same way.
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

                    ' Row two at Top 86 holds the material-centre controls whose Left values were
                    ' set above. txtMatCent takes the tab stop after txtBomQty, and txtMatCent2
                    ' takes the next one.
                    lblType3.Top = 86
                    lblMC.Top = 86
                    txtMatCent.Top = 86
                    txtMatCent.TabIndex = txtBomQty.TabIndex + 1

                    txtMatCent2.Top = 86
                    txtMatCent2.TabIndex = txtMatCent.TabIndex + 1

                    ' Row three at Top 112 holds narration 1 and its label, placing it after the
                    ' material-centre boxes in tab order. The grid at 140 starts below all three
                    ' rows.
                    lblRemark1.Top = 112
                    txtNarration1.Top = 112
                    txtNarration1.TabIndex = txtMatCent2.TabIndex + 1

                    KpGridConsumed.Top = 140


                    lblQty2.Top = KpGridConsumed.Height + KpGridConsumed.Top + 2
                    lblAmt2.Top = lblQty2.Top
                    lblAllQty2.Top = lblQty2.Top
                    lblNotionalAmt2.Top = lblQty2.Top
                    lblNetTaxAmt2.Top = lblQty2.Top
                    lblStk2.Top = lblQty2.Top


                End If
            End If

            ' From here the code applies to every non-POS voucher type. lblItmConsumed is hidden,
            ' but its Top of 90 is still set because the grid's default Top is derived from it.
            lblItmConsumed.Visible = False
            lblItmConsumed.Top = 90

            ' Stock journals keep the grid at 140 from the header block; any other type gets 90 +
            ' 20 = 110.
            If InventryVchtype <> StkJrn Then KpGridConsumed.Top = lblItmConsumed.Top + 20
            ' The two grid tab stops are fixed at 11 and 12, so the consumed grid comes before the
            ' generated grid whatever values the header chain reached.
            KpGridConsumed.TabIndex = 11
            KpGridW1.TabIndex = 12


            ' The consumed totals row sits 30 pixels below the grid's bottom edge, with every
            ' totals label sharing lblQty2's Top. For example, grid Top 140 with Height 200 puts
            ' the row at 370.
            lblQty2.Top = KpGridConsumed.Height + KpGridConsumed.Top + 30
            lblAmt2.Top = lblQty2.Top
            lblAllQty2.Top = lblQty2.Top
            lblNotionalAmt2.Top = lblQty2.Top
            lblNetTaxAmt2.Top = lblQty2.Top
            lblStk2.Top = lblQty2.Top

            ' KpGridW1 starts one pixel below the totals row. A row at 370 with a 20-pixel label
            ' puts it at 391.
            KpGridW1.Top = lblQty2.Top + lblQty2.Height + 1

            lblItmGenerated.Visible = False
            lblItmGenerated.Top = Me.lblStk2.Top + 20

            ' Heights come from the series' visible-row counts as (rows + 1) × 22.2 pixels,
            ' rounded when stored in the integer Height property. RowsShowItem 8 gives 199.8,
            ' stored as 200; RowsShowBSun 3 gives 88.8, stored as 89; a count of 0 still gives 22.
            ' The totals row and KpGridW1 above were positioned from the consumed grid's height as
            ' it stood before this assignment.
            KpGridConsumed.Height = (VchSer.RowsShowItem + 1) * 22.2
            KpGridW2.Height = (VchSer.RowsShowBSun + 1) * 22.2

            ' Only the quantity and amount totals are made visible. The allocated-quantity,
            ' notional, net-tax and stock labels move with the row but keep their current
            ' visibility, and the second totals row below is handled the same way.
            lblQty2.Visible = True
            lblAmt2.Visible = True

            ' The second totals row sits one pixel below KpGridW1's bottom edge, and all of its
            ' labels again share one Top.
            lblQty.Top = KpGridW1.Height + KpGridW1.Top + 1
            lblAmt.Top = lblQty.Top
            lblAllQty.Top = lblQty.Top
            lblNotionalAmt.Top = lblQty.Top
            lblNetTaxAmt.Top = lblQty.Top
            lblStk.Top = lblQty.Top
            lblQty.Visible = True
            lblAmt.Visible = True

            ' KpGridW2 is placed one pixel below the second totals row, and lblNetTotal one pixel
            ' below KpGridW2, using the height just derived from RowsShowBSun. For example,
            ' lblQty.Top 600 with a 20-pixel label and a KpGridW2 height of 89 gives 621 and 711.
            KpGridW2.Top = lblQty.Top + lblQty.Height + 1
            lblNetTotal.Top = KpGridW2.Height + KpGridW2.Top + 1

        End If

        ' POS layout, used only for stock journals and material receipt notes. POS series of any
        ' other type skip layout entirely and keep their current positions. The stock-journal
        ' header row (type, BOM, job process) is not arranged here, and the totals row and
        ' generated grid sit at fixed Tops instead of following the grid height.
        If VchSer.EnablePOS = True And (InventryVchtype = StkJrn Or InventryVchtype = MatrlRcptNote) Then
            KpGroup1.Visible = True
            KpGroup1.Top = 260
            KpGroup1.Height = 370
            KpGroup1.Width = 1150
            KpGroup1.BackColor = Color.NavajoWhite
            cmdItemGenFirstRowAmt.Visible = True
            ' The remark rows and material-centre controls repeat the non-POS arrangement, with
            ' the same 20-pixel spacing and 300-pixel widths.
            txtNarration1.Top = 60
            lblRemark1.Top = 60
            lblRemark2.Top = lblRemark1.Top + lblRemark1.Height + 10
            txtNarration2.Top = txtNarration1.Top + lblRemark1.Height + 10

            If InventryVchtype = StkJrn Or InventryVchtype = MatrlRcptNote Then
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

            ' As in the non-POS path, lblItmConsumed is hidden at Top 90, and that value only
            ' feeds the grid's default Top.
            lblItmConsumed.Visible = False
            lblItmConsumed.Top = 90

            ' The grid Top defaults to 110 and moves to 130 for stock journals, 10 pixels higher
            ' than the non-POS stock-journal position of 140.
            KpGridConsumed.Top = lblItmConsumed.Top + 20
            If InventryVchtype = StkJrn Then KpGridConsumed.Top = 130
            KpGridConsumed.TabIndex = 11
            KpGridW1.TabIndex = 12


            ' The consumed totals row is fixed at 245. lblItmGenerated is hidden at 265, and
            ' KpGridW1 is placed 20 pixels below it, at 285.
            lblQty2.Top = 245
            lblAmt2.Top = lblQty2.Top
            lblAllQty2.Top = lblQty2.Top
            lblNotionalAmt2.Top = lblQty2.Top
            lblNetTaxAmt2.Top = lblQty2.Top
            lblStk2.Top = lblQty2.Top

            lblItmGenerated.Visible = False
            lblItmGenerated.Top = Me.lblStk2.Top + 20

            KpGridW1.Top = lblItmGenerated.Top + 20

            ' This uses the same height formula as the non-POS path. KpGridW2 gets its height
            ' here, but neither it nor lblNetTotal is moved in this branch, so both keep their
            ' current Top.
            KpGridConsumed.Height = (VchSer.RowsShowItem + 1) * 22.2
            KpGridW2.Height = (VchSer.RowsShowBSun + 1) * 22.2

            lblQty2.Visible = True
            lblAmt2.Visible = True

            ' The second totals row sits one pixel below KpGridW1. With KpGridW1 at Top 285 and
            ' height 200, it lands at 486.
            lblQty.Top = KpGridW1.Height + KpGridW1.Top + 1
            lblAmt.Top = lblQty.Top
            lblAllQty.Top = lblQty.Top
            lblNotionalAmt.Top = lblQty.Top
            lblNetTaxAmt.Top = lblQty.Top
            lblStk.Top = lblQty.Top
            lblQty.Visible = True
            lblAmt.Visible = True

            ' Focus goes to txtType2 once the POS layout is done; the non-POS path moves no focus.
            txtType2.Focus()


        End If


        ' Reads every column setting of the current series. tmpSeriescode is written into the SQL
        ' text without quotes, so it is compared as a numeric literal. Ordering by SrNo applies
        ' rows in column-index order, which decides which row wins when two rows share an index or
        ' a GridID.
        Query$ = " select  *  from GridSetting " & _
            "  where SeriesCode = " & tmpSeriescode & _
            "   order by SrNo "
        ' The recordset returned by C_EQ is read with MoveNext until EOF and closed after the
        ' loop.
        rs = C_EQ.RunSqlQueryReturn(Query$, 1)

        

        ' One pass over the settings rows. An empty result skips the loop and leaves grdTypes and
        ' every GrdTag_* variable as they were before the call. The fixed-column block at the end
        ' still indexes those variables in that case.
        While rs.EOF = False
            ' grdTypes is indexed by SrNo and receives Val of FldType for every row, including
            ' GridIDs that no Case below handles. Val turns a numeric string such as 3 into 3 and
            ' a non-numeric one into 0. grdTypes must accept every SrNo the table holds.
            grdTypes(Val(rs.Fields("SrNo").value)) = Val(rs.Fields("FldType").value)

            ' When the series has SkipItmQty set, any column whose stored type is below 2 is
            ' promoted to 2, except the item-name and net-amount columns. For example, FldType 0
            ' or 1 becomes 2, FldType 3 stays 3, and the item-name column with FldType 0 keeps 0.
            ' The test rereads FldType from the field, so it depends only on the stored value.
            If ((VchSer.SkipItmQty) And (Val(rs.Fields("FldType").value) < 2)) And (rs.Fields("GridID").value <> "GrdTag_ItmName") And (rs.Fields("GridID").value <> "GrdTag_NetAmt") Then
                grdTypes(Val(rs.Fields("SrNo").value)) = 2
            End If

            ' Each matched GridID stores the row's SrNo in a form-level GrdTag_* variable, which
            ' other code uses as that column's index. The Case then sets Tag to the GridID, Name
            ' to the caption, Width and Visible from the row, and a left or right alignment. A
            ' GridID with no matching Case changes no column. If a GridID appears twice, the later
            ' row sets the variable; the earlier column keeps its settings but is no longer
            ' referenced by it.
            Select Case rs.Fields("GridID").value

                ' For the item-name column, Name is fixed to Item Consumed instead of the stored
                ' caption, and the same index in KpGridW1 is named Item Generated. Only KpGridW1's
                ' name is set here, not its width or visibility. KpGridW1 must therefore already
                ' have more columns than this SrNo.
                Case "GrdTag_ItmName"
                    GrdTag_ItmName = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Name = "Item Consumed"

                    KpGridW1.Grid.Columns(GrdTag_ItmName).Name = "Item Generated"

                    ' Width and Visible are converted from the field values: a numeric Visible of
                    ' 0 hides the column and any other number shows it. A Width below the column's
                    ' MinimumWidth makes the DataGridView setter throw
                    ' ArgumentOutOfRangeException. This holds for every Case below, so a stored
                    ' width of 0 stops the procedure at that row.
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Price category, item group and material centre are left-aligned text columns.
                ' The material-centre column follows only its stored Visible flag, whatever the
                ' EnableItemLevelMC check at the start decided for the header boxes.
                Case "GrdTag_PriceCategory"
                    GrdTag_PriceCategory = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_PriceCategory).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemGRP"

                    GrdTag_ItemGRP = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemGRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_MC"

                    GrdTag_MC = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_MC).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemAddFld1"
                    GrdTag_ItemAddFld1 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_ItemAddFld2"
                    GrdTag_ItemAddFld2 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemAddFld3"
                    GrdTag_ItemAddFld3 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemAddFld3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Among the quantity and price columns from here on, only Unit, AltUnit and
                ' NetPriceMU are left-aligned. Every other one is right-aligned, FreeUnit, SubUnit
                ' and MainUnit included.
                Case "GrdTag_ItemMRP"

                    GrdTag_ItemMRP = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' SkipItmQty may have changed the quantity column's grdTypes entry above, but its
                ' caption, width and visibility still come from the row unchanged. This is one of
                ' the three columns the hide option later restores.
                Case "GrdTag_Qty"

                    GrdTag_Qty = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_FreeQty"
                    GrdTag_FreeQty = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_FreeUnit"
                    GrdTag_FreeUnit = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MainQty"
                    GrdTag_MainQty = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The unit column is left-aligned as text and is another of the three columns
                ' restored under the hide option.
                Case "GrdTag_Unit"

                    GrdTag_Unit = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_FreeMU"

                    GrdTag_FreeMU = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceMU"
                    GrdTag_ListPriceMU = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_AltQty"
                    GrdTag_AltQty = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_AltUnit"
                    GrdTag_AltUnit = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_FreeAU"
                    GrdTag_FreeAU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFAU"
                    GrdTag_ConFAU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFTypeAU"
                    GrdTag_ConFTypeAU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceAU"
                    GrdTag_ListPriceAU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_SubQty"
                    GrdTag_SubQty = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_SubUnit"
                    GrdTag_SubUnit = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_FreeSU"
                    GrdTag_FreeSU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_FreeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFSU"
                    GrdTag_ConFSU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ConFTypeSU"
                    GrdTag_ConFTypeSU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ConFTypeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' This GridID spelling also writes GrdTag_ListPriceSU, as does the
                ' GrdTag_ListPriceSU Case further down, so either ID configures the same variable.
                ' When both rows exist, the one later in SrNo order sets it last.
                Case "GrdTag_ListPricesU"
                    GrdTag_ListPriceSU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ListPriceAllUnit"

                    GrdTag_ListPriceAllUnit = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceAllUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_RatePerUnit"
                    GrdTag_RatePerUnit = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_ListPriceSU"
                    GrdTag_ListPriceSU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_BCN"
                    GrdTag_BCN = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ItemSrno"
                    GrdTag_ItemSrno = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemSrno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                ' For the multi-price list column, everything set here except the stored index is
                ' replaced after the loop. There the column is forced hidden, 120 wide and
                ' right-aligned, with its identifier as Name. The multi-price name column that
                ' follows keeps its GridSetting values.
                Case "GrdTag_ItemMultiPriceLst"
                    GrdTag_ItemMultiPriceLst = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = rs.Fields("Visible").value

                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_ItemMultiPriceName"
                    GrdTag_ItemMultiPriceName = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = rs.Fields("Visible").value

                    KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                   

                Case "GrdTag_Para1"
                    GrdTag_Para1 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_Para2"
                    GrdTag_Para2 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para3"
                    GrdTag_Para3 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para4"
                    GrdTag_Para4 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Para5"
                    GrdTag_Para5 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Para5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Discounts come as five percentage/amount pairs, Discount1 to 5 with DisAmt1 to
                ' 5, followed by TotalDis and AfterDiscount, all right-aligned. These columns are
                ' distinct from the hidden DiscountAmt1 to 5 columns set at the end, each with its
                ' own index variable.
                Case "GrdTag_Discount1"
                    GrdTag_Discount1 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt1"
                    GrdTag_DisAmt1 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount2"
                    GrdTag_Discount2 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt2"
                    GrdTag_DisAmt2 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount3"
                    GrdTag_Discount3 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt3"
                    GrdTag_DisAmt3 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount4"
                    GrdTag_Discount4 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt4"
                    GrdTag_DisAmt4 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Discount5"
                    GrdTag_Discount5 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Discount5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisAmt5"
                    GrdTag_DisAmt5 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_TotalDis"
                    GrdTag_TotalDis = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalDis).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_AfterDiscount"
                    GrdTag_AfterDiscount = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_AfterDiscount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' Markups mirror the discount set: five Markup/MarkAmt pairs plus TotalMrk, all
                ' right-aligned. They are separate from the hidden MarkupAmt1 to 5 columns
                ' configured at the end.
                Case "GrdTag_Markup1"
                    GrdTag_Markup1 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_MarkAmt1"
                    GrdTag_MarkAmt1 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight



                Case "GrdTag_Markup2"
                    GrdTag_Markup2 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt2"
                    GrdTag_MarkAmt2 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup3"
                    GrdTag_Markup3 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt3"
                    GrdTag_MarkAmt3 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup4"
                    GrdTag_Markup4 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt4"
                    GrdTag_MarkAmt4 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Markup5"
                    GrdTag_Markup5 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Markup5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MarkAmt5"
                    GrdTag_MarkAmt5 = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_TotalMrk"
                    GrdTag_TotalMrk = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_TotalMrk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_NetPriceAllUnit"
                    GrdTag_NetPriceAllUnit = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAllUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' PerUnitSelection and TrackingID set no alignment, so these two columns keep
                ' whatever DefaultCellStyle alignment they had before this call.
                Case "GrdTag_PerUnitSelection"
                    GrdTag_PerUnitSelection = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_PerUnitSelection).Visible = rs.Fields("Visible").value

                Case "GrdTag_TrackingID"
                    GrdTag_TrackingID = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_TrackingID).Visible = rs.Fields("Visible").value

                Case "GrdTag_NetPriceMU"

                    GrdTag_NetPriceMU = Val(rs.Fields("SrNo").value)

                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_NetPriceAU"
                    GrdTag_NetPriceAU = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_NetPriceSU"
                    GrdTag_NetPriceSU = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' Tax columns run in this order: amount before tax; IGST, cess and additional-cess
                ' percentage/amount pairs; SGST; the tax percentage; CGST; tax type; tax amount;
                ' net amount. All are right-aligned, tax type included. Their multi-currency
                ' counterparts are separate hidden columns set after the loop.
                Case "GrdTag_AmtBeforTax"
                    GrdTag_AmtBeforTax = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_IGSTPer"
                    GrdTag_IGSTPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_IGSTAmt"
                    GrdTag_IGSTAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CessIGSTPer"
                    GrdTag_CessIGSTPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_CessIGSTAmt"
                    GrdTag_CessIGSTAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ACessIGSTPer"
                    GrdTag_ACessIGSTPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_ACessIGSTAmt"
                    GrdTag_ACessIGSTAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_SGSTPer"
                    GrdTag_SGSTPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_SGSTAmt"
                    GrdTag_SGSTAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_TaxPer"
                    GrdTag_TaxPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CGSTPer"
                    GrdTag_CGSTPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_CGSTAmt"
                    GrdTag_CGSTAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_TaxType"
                    GrdTag_TaxType = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_TaxAmt"
                    GrdTag_TaxAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_TaxAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Net amount is, with the item name, one of the two columns that keep their stored
                ' type under SkipItmQty.
                Case "GrdTag_NetAmt"
                    GrdTag_NetAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NetAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_NotionalPer"
                    GrdTag_NotionalPer = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_NotionalAmt"
                    GrdTag_NotionalAmt = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_DisStructure"

                    GrdTag_DisStructure = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_DisStructure).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Case "GrdTag_MarkStructure"

                    GrdTag_MarkStructure = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MarkStructure).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_MainUnit"

                    GrdTag_MainUnit = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_HSNCode"

                    GrdTag_HSNCode = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_HSNCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_AccountPost"

                    GrdTag_AccountPost = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_AccountPost).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Alias"

                    GrdTag_Alias = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_Alias).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_ItemMasterAlias"

                    GrdTag_ItemMasterAlias = Val(rs.Fields("SrNo").value)
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Tag = rs.Fields("GridID").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Name = rs.Fields("Caption").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Visible = rs.Fields("Visible").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).Width = rs.Fields("Width").value
                    KpGridConsumed.Grid.Columns(GrdTag_ItemMasterAlias).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End Select

            ' MoveNext runs for every row, matched or not; without it the loop would never reach
            ' EOF.
            rs.MoveNext()
        End While
        ' The recordset is closed before the optional second query, which puts a new recordset
        ' into the same variable.
        rs.Close()

        ' Hide option: it applies when Hide_Item_Value_Vch is set and the voucher type is STJINV
        ' or one of the type codes 4 and 39. All columns but index 0 are hidden, then only item
        ' name, quantity and unit are reconfigured from GridSetting. Their stored Visible flags
        ' decide whether they come back, so column 0 and at most those three settings-driven
        ' columns stay visible. The fixed-column block after this runs either way.
        If ConfUserControl.GeneralDetails.Hide_Item_Value_Vch = True And ((InventryVchtype = STJINV) Or (InventryVchtype = 4) Or (InventryVchtype = 39)) Then
            ' The loop starts at 1, so column 0 keeps its visibility. With ColumnCount 150 it
            ' hides columns 1 through 149.
            For j = 1 To KpGridConsumed.Grid.ColumnCount - 1
                KpGridConsumed.Grid.Columns(j).Visible = False
            Next

            ' The first recordset is already closed, so the settings are queried again for the
            ' restore pass.
            Query$ = " select  *  from GridSetting " & _
                "  where SeriesCode = " & tmpSeriescode & _
                "   order by SrNo "
            ' This uses the same query and the same tmpSeriescode as the first pass, so the rows
            ' match the ones already applied.
            rs = C_EQ.RunSqlQueryReturn(Query$, 1)

            ' Restore pass: only three GridIDs are handled. grdTypes and the SkipItmQty promotion
            ' are not repeated, so the types recorded in the first pass stand. Unmatched rows are
            ' still advanced by MoveNext.
            While rs.EOF = False

                Select Case rs.Fields("GridID").value
                    ' The item-name column is again named Item Consumed. KpGridW1 is not touched
                    ' in this pass, so its Item Generated name from the first pass remains.
                    Case "GrdTag_ItmName"
                        GrdTag_ItmName = Val(rs.Fields("SrNo").value)
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Tag = rs.Fields("GridID").value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Name = "Item Consumed"
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Width = rs.Fields("Width").value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).Visible = rs.Fields("Visible").value
                        KpGridConsumed.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' Quantity and unit reset their index variables, caption, width and visibility
                    ' exactly as in the first pass. This undoes the blanket hide for these two
                    ' columns only.
                    Case "GrdTag_Qty"
                        GrdTag_Qty = Val(rs.Fields("SrNo").value)

                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Tag = rs.Fields("GridID").value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Name = rs.Fields("Caption").value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Width = rs.Fields("Width").value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).Visible = rs.Fields("Visible").value
                        KpGridConsumed.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "GrdTag_Unit"

                        GrdTag_Unit = Val(rs.Fields("SrNo").value)
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Tag = rs.Fields("GridID").value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Name = rs.Fields("Caption").value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Width = rs.Fields("Width").value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).Visible = rs.Fields("Visible").value
                        KpGridConsumed.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End Select
                rs.MoveNext()
            End While
            ' The second recordset is closed here. The Else branch does nothing, so without the
            ' hide option the first-pass settings stand.
            rs.Close()
        Else

        End If
        ' From here on, columns not driven by GridSetting get fixed settings. Because this runs
        ' after both settings passes, it overrides anything set earlier for the same index. If one
        ' of these index variables equals an index assigned from GridSetting, that column is
        ' renamed and hidden here. The three QC quantity columns are hidden first.
        KpGridConsumed.Grid.Columns(GrdTag_QC_MainQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_AltQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_SubQty).Visible = False

        ' Name and Tag both become the identifier string, so this column can be found by name as
        ' well as by Tag. It ends hidden, 120 wide and right-aligned.
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Name = "GrdTag_ItemMultiPriceLst"
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).Tag = "GrdTag_ItemMultiPriceLst"
        KpGridConsumed.Grid.Columns(GrdTag_ItemMultiPriceLst).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The reference-group columns are hidden at width 120. GrdTag_RefGrp and the other index
        ' variables from here to the end are never assigned in this procedure, so they must
        ' already hold indices below tmpGrdIndex; an out-of-range value throws on first access.
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Name = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).Tag = "GrdTag_RefGrp"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Name = "GrdTag_RefGrpCreditDays"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).Tag = "GrdTag_RefGrpCreditDays"
        KpGridConsumed.Grid.Columns(GrdTag_RefGrpCreditDays).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Salesman data is kept in parallel hidden columns for slots 1 to 3: salesman, mode,
        ' percentage, amount and applied. Mode columns are 100 wide and the others 120; the widths
        ' take effect only if a column is made visible.
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Name = "GrdTag_Saleman1"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).Tag = "GrdTag_Saleman1"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Name = "GrdTag_Saleman2"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).Tag = "GrdTag_Saleman2"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Name = "GrdTag_Saleman3"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).Tag = "GrdTag_Saleman3"
        KpGridConsumed.Grid.Columns(GrdTag_Saleman3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Name = "GrdTag_SalemanMode1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Width = 100
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).Tag = "GrdTag_SalemanMode1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Name = "GrdTag_SalemanMode2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Width = 100
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).Tag = "GrdTag_SalemanMode2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Name = "GrdTag_SalemanMode3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Width = 100
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).Tag = "GrdTag_SalemanMode3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanMode3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Name = "GrdTag_SalemanPer1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).Tag = "GrdTag_SalemanPer1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Name = "GrdTag_SalemanPer2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).Tag = "GrdTag_SalemanPer2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Name = "GrdTag_SalemanPer3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).Tag = "GrdTag_SalemanPer3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanPer3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Name = "GrdTag_SalemanAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).Tag = "GrdTag_SalemanAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Name = "GrdTag_SalemanAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).Tag = "GrdTag_SalemanAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Name = "GrdTag_SalemanAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).Tag = "GrdTag_SalemanAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Name = "GrdTag_SalemanApplied1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).Tag = "GrdTag_SalemanApplied1"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Name = "GrdTag_SalemanApplied2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).Tag = "GrdTag_SalemanApplied2"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Name = "GrdTag_SalemanApplied3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).Tag = "GrdTag_SalemanApplied3"
        KpGridConsumed.Grid.Columns(GrdTag_SalemanApplied3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' These are multi-currency copies of the before-tax, IGST, cess, additional-cess, CGST,
        ' SGST, tax and net amounts, followed by currency code and rate. All end hidden and
        ' right-aligned, each with its own index, separate from the tax columns configured from
        ' GridSetting.
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Name = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).Tag = "GrdTag_AmtBeforTax_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_AmtBeforTax_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Name = "GrdTag_IGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).Tag = "GrdTag_IGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_IGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight



        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Name = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).Tag = "GrdTag_CessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Name = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).Tag = "GrdTag_ACessIGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_ACessIGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Name = "GrdTag_CGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).Tag = "GrdTag_CGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_CGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Name = "GrdTag_SGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).Tag = "GrdTag_SGSTAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_SGSTAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Name = "GrdTag_TaxAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).Tag = "GrdTag_TaxAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_TaxAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Name = "GrdTag_NetAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).Tag = "GrdTag_NetAmt_MultiCurr"
        KpGridConsumed.Grid.Columns(GrdTag_NetAmt_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Name = "GrdTag_CurrencyCode"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).Tag = "GrdTag_CurrencyCode"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Name = "GrdTag_CurrencyRate"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).Tag = "GrdTag_CurrencyRate"
        KpGridConsumed.Grid.Columns(GrdTag_CurrencyRate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Account-name columns for discount slots 1 to 5 and markup slots 1 to 5 are hidden with
        ' width 120 and identified by the same string in Name and Tag.
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Name = "GrdTag_DiscountAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).Tag = "GrdTag_DiscountAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Name = "GrdTag_DiscountAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).Tag = "GrdTag_DiscountAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Name = "GrdTag_DiscountAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).Tag = "GrdTag_DiscountAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Name = "GrdTag_DiscountAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).Tag = "GrdTag_DiscountAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Name = "GrdTag_DiscountAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).Tag = "GrdTag_DiscountAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAccountName5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Name = "GrdTag_MarkupAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).Tag = "GrdTag_MarkupAccountName1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Name = "GrdTag_MarkupAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).Tag = "GrdTag_MarkupAccountName2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Name = "GrdTag_MarkupAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).Tag = "GrdTag_MarkupAccountName3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Name = "GrdTag_MarkupAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).Tag = "GrdTag_MarkupAccountName4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Name = "GrdTag_MarkupAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).Tag = "GrdTag_MarkupAccountName5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAccountName5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Name = "GrdTag_DiscountAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).Tag = "GrdTag_DiscountAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Name = "GrdTag_DiscountAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).Tag = "GrdTag_DiscountAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Name = "GrdTag_DiscountAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).Tag = "GrdTag_DiscountAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Name = "GrdTag_DiscountAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).Tag = "GrdTag_DiscountAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Name = "GrdTag_DiscountAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).Tag = "GrdTag_DiscountAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_DiscountAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Name = "GrdTag_MarkupAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).Tag = "GrdTag_MarkupAmt1"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Name = "GrdTag_MarkupAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).Tag = "GrdTag_MarkupAmt2"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Name = "GrdTag_MarkupAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).Tag = "GrdTag_MarkupAmt3"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Name = "GrdTag_MarkupAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).Tag = "GrdTag_MarkupAmt4"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Name = "GrdTag_MarkupAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).Tag = "GrdTag_MarkupAmt5"
        KpGridConsumed.Grid.Columns(GrdTag_MarkupAmt5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The original tax category and account-posting tax columns exist once each for IGST, CGST
        ' and SGST, and all are hidden.
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Name = "GrdTag_OrginalTaxCategory_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).Tag = "GrdTag_OrginalTaxCategory_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Name = "GrdTag_OrginalTaxCategory_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).Tag = "GrdTag_OrginalTaxCategory_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Name = "GrdTag_OrginalTaxCategory_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).Tag = "GrdTag_OrginalTaxCategory_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_OrginalTaxCategory_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Name = "GrdTag_AccPostTax_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).Tag = "GrdTag_AccPostTax_IGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Name = "GrdTag_AccPostTax_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).Tag = "GrdTag_AccPostTax_CGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Name = "GrdTag_AccPostTax_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).Tag = "GrdTag_AccPostTax_SGST"
        KpGridConsumed.Grid.Columns(GrdTag_AccPostTax_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The two BSundry adjustment columns of the item, the after-adjustment one and the
        ' cost-price one, are hidden like the rest.
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Name = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).Tag = "GrdTag_ItemAfterBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemAfterBSundryAdjustment).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Name = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).Tag = "GrdTag_ItemCostPriceBSundryAdjustment"
        KpGridConsumed.Grid.Columns(GrdTag_ItemCostPriceBSundryAdjustment).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The bill quantity columns are BillMainQty, BillFreeMU, BillAltQty, BillFreeAU,
        ' BillSubQty and BillFreeSU, then the three PlusFree columns for main, alternate and sub.
        ' All are hidden at width 120.
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Name = "GrdTag_BillMainQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).Tag = "GrdTag_BillMainQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Name = "GrdTag_BillFreeMU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).Tag = "GrdTag_BillFreeMU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Name = "GrdTag_BillAltQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).Tag = "GrdTag_BillAltQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Name = "GrdTag_BillFreeAU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).Tag = "GrdTag_BillFreeAU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Name = "GrdTag_BillSubQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).Tag = "GrdTag_BillSubQty"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Name = "GrdTag_BillFreeSU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).Tag = "GrdTag_BillFreeSU"
        KpGridConsumed.Grid.Columns(GrdTag_BillFreeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Name = "GrdTag_BillMainPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).Tag = "GrdTag_BillMainPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillMainPlusFree).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Name = "GrdTag_BillAltPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).Tag = "GrdTag_BillAltPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillAltPlusFree).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Name = "GrdTag_BillSubPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Width = 120
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).Tag = "GrdTag_BillSubPlusFree"
        KpGridConsumed.Grid.Columns(GrdTag_BillSubPlusFree).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Last visibility pass: the QC quantity columns and the two cess account-posting columns
        ' are hidden without touching their names, tags or widths, which keep whatever values they
        ' had before.
        KpGridConsumed.Grid.Columns(GrdTag_QC_MainQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_AltQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_QC_SubQty).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_CessAccPost).Visible = False
        KpGridConsumed.Grid.Columns(GrdTag_ACessAccPost).Visible = False

    End Sub

End Class
