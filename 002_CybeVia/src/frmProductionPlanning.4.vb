' Lays out the planning grid for critical-level, parameter-wise planning and then fills it. Column
' count, names, widths, frozen columns and header colours are fixed first. Visibility then follows
' from the ConfInventoryVij settings and the ReportFilters flags. The control's width is sized
' from whichever columns end up visible, and only after all of that is loadCrLevelParamWise
' called. The shared ReportFilters array and ConfInventoryVij settings are read here but never
' changed.
Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs every layout step in a fixed order and ends by calling loadCrLevelParamWise itself. The
    ''' MC, pending and Effective Stock columns are only ever switched on here, never off, so any of
    ''' them already visible stays visible.
    ''' </summary>
    Private Sub loadCrLevelParamWise_GridSetting()

        KpBackScreen1.lblTitle.Text = "Critical Level Based Parameter wise Planning"

        ' The grid gets exactly GrdTagColumn columns, so every GrdTag index used below must be
        ' less than GrdTagColumn, or Columns(index) throws an out-of-range exception.
        KpGridW1.Grid.ColumnCount = GrdTagColumn

        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "MC Name"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        ' Unlike the other columns, the critical-level column's name is taken from
        ' ReportFilters(10) rather than from a fixed string.
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Name = ReportFilters(10)
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Name = "Actual Stock"
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).Name = "Pending Indent"
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Name = "Pending Purch. Req."
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Name = "Pending Purch. Order"
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Name = "Pending Sale Order"
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Name = "Effective Stock"
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Name = "Defficiency"
        KpGridW1.Grid.Columns(GrdTag_General).Name = "Planned Qty."

        ' These widths feed the total computed further down. Changing one also changes the width
        ' of the whole grid control whenever that column is visible.
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Width = 85
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Width = 100
        KpGridW1.Grid.Columns(GrdTag_General).Width = 120

        ' A fixed 100 rows are created up front. The row-number loop below labels them 1 to 100,
        ' so it has to stay after this line.
        KpGridW1.Grid.RowCount = 100

        ' Freezing these leading columns keeps the item, MC and parameter values in view during
        ' horizontal scrolling. In a DataGridView a frozen column also freezes every column
        ' displayed to its left.
        KpGridW1.Grid.Columns(GrdTag_Item).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_MC).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param2).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param3).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param4).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param5).Frozen = True

        ' Red headers mark the identifying columns and green headers the quantity and document
        ' columns.
        KpGridW1.Grid.Columns(GrdTag_Item).HeaderCell.Style.BackColor = Color.Red
        KpGridW1.Grid.Columns(GrdTag_MC).HeaderCell.Style.BackColor = Color.Red
        KpGridW1.Grid.Columns(GrdTag_Param1).HeaderCell.Style.BackColor = Color.Red
        KpGridW1.Grid.Columns(GrdTag_Param2).HeaderCell.Style.BackColor = Color.Red
        KpGridW1.Grid.Columns(GrdTag_Param3).HeaderCell.Style.BackColor = Color.Red
        KpGridW1.Grid.Columns(GrdTag_Param4).HeaderCell.Style.BackColor = Color.Red
        KpGridW1.Grid.Columns(GrdTag_Param5).HeaderCell.Style.BackColor = Color.Red

        KpGridW1.Grid.Columns(GrdTag_RefNo).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_VchNo).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_Date).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_Party).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_ActualStock).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).HeaderCell.Style.BackColor = Color.Green
        KpGridW1.Grid.Columns(GrdTag_Defficiency).HeaderCell.Style.BackColor = Color.Green

        KpGridW1.Grid.ColumnHeadersHeight = 46

        ' All five parameter columns are hidden first, so the branch below only has to turn on the
        ' first N. A NumberofParameter outside 1 to 5, or ParameterDetails being False, leaves
        ' every parameter column hidden.
        KpGridW1.Grid.Columns(GrdTag_Item).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        If ConfInventoryVij.ParameterDetails = True Then
            ' Example: NumberofParameter = 3 reveals Param 1 to Param 3, while Param 4 and Param 5
            ' stay hidden from the reset above.
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
            End If
        End If


        ' The critical-level and Actual Stock columns are always shown, whatever the filters or
        ' configuration say.
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Visible = True
        ' When ReportFilters(7) is not "Y", the MC column's Visible state is left as it was rather
        ' than set to False.
        If ReportFilters(7) = "Y" Then
            KpGridW1.Grid.Columns(GrdTag_MC).Visible = True
        End If

        ' ReportFilters(9) = "Y" gates all the pending-document columns and Effective Stock.
        ' Within it, each pending column also needs its feature enabled in ConfInventoryVij, while
        ' Effective Stock appears regardless of those settings.
        If ReportFilters(9) = "Y" Then
            If ConfInventoryVij.EnableIndent = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingIndent).Visible = True
            End If
            ' Pending Purch. Req. needs both indents and purchase requisitions enabled. With
            ' indents off it stays hidden even if requisitions are on.
            If ConfInventoryVij.EnableIndent = True And ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Visible = True
            End If
            If ConfInventoryVij.EnablePurcOrder = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Visible = True
            End If
            If ConfInventoryVij.EnableSalePurOrder = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = True
            End If
            KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Visible = True
        End If

        ' Defficiency and Planned Qty. are shown unconditionally, so they always count toward the
        ' width total below.
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Visible = True
        KpGridW1.Grid.Columns(GrdTag_General).Visible = True

        ' Alignement of the Columns
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_General).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The sum must come after every visibility change above, because hidden columns are
        ' skipped. Example: with only Item (150), the critical-level column (80), Actual Stock
        ' (85), Defficiency (100) and Planned Qty. (120) visible, the sum is 535.
        Dim TotalWidth As Long = 0

        For colmns As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(colmns).Visible = True Then
                TotalWidth = TotalWidth + KpGridW1.Grid.Columns(colmns).Width
            End If
        Next

        ' A further 80 is added to the column total, so the 535 example gives a control 615 wide.
        KpGridW1.Width = TotalWidth + 80

        ' The cap stops a grid with many visible columns from growing past 1120. For example, a
        ' column total of 1200 gives 1280, which is clamped to 1120.
        If KpGridW1.Width >= 1120 Then
            KpGridW1.Width = 1120
        End If

        ' Set the row number to the row header
        Dim vRow As DataGridViewRow
        ' This relies on RowCount having been set above. Each header shows its zero-based index
        ' plus one, so the first row reads 1.
        For Each vRow In KpGridW1.Grid.Rows
            vRow.HeaderCell.Value = String.Format("{0}", vRow.Index + 1)
        Next

        ' Turning off sorting on every column means header clicks never reorder the rows, so the
        ' numbers written into the row headers stay in sequence.
        For colmns As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(colmns).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        KpGridW1.Grid.AllowUserToResizeColumns = True
        ' Data is loaded only after the layout is complete, so loadCrLevelParamWise works against
        ' the final columns, their visibility and the 100 prepared rows.
        loadCrLevelParamWise()


    End Sub

End Class
