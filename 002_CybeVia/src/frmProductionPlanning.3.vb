' Two grid-layout routines for the production planning form each prepare the shared grid
' KpGridW1.Grid for one report mode and then call that mode's loader. Both use the same column
' index constants (GrdTag_*) and the ReportFilters array: entry 7 governs the MC column, entry 9
' the pending-document and effective-stock columns, and entry 10 gives the critical-level header
' text. Module flags in GlobalConstant.ConfInventoryVij decide which pending columns may appear.
' Each routine names, sizes, freezes, colours, shows and aligns columns, fits the control width,
' numbers 100 pre-created rows and turns off sorting. It calls its loader only at the end, so the
' loader works against a grid whose layout is already complete.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out the make-to-stock report grouped by inventory parameters. Setting ColumnCount to
    ''' GrdTagColumn creates the columns that every GrdTag_* index below refers to. Each of those
    ''' indexes must be smaller than GrdTagColumn, or the Columns lookup throws.
    ''' </summary>
    Private Sub loadMakeToStockParameter_GridSetting()

        KpBackScreen1.lblTitle.Text = "Make To Stock Parameter Wise"
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "MC Name"

        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"

        ' The critical-level column takes its header text from ReportFilters(10), so its title
        ' follows the chosen filter rather than a fixed label.
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Name = ReportFilters(10)
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Name = "Actual Stock"
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Name = "Pending Prod. Order"
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Name = "Pending Job Card"
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Name = "Pending Sales Order"
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Name = "Effective Stock"
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Name = "Defficiency"
        KpGridW1.Grid.Columns(GrdTag_General).Name = "Planned Qty."

        'Column width setting
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 150
        ' Item and MC get 150 pixels, parameter columns 120, and quantity columns 80 to 120. The
        ' width-fitting loop further down adds these values for the visible columns only.
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 120

        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Width = 85
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Width = 100
        KpGridW1.Grid.Columns(GrdTag_General).Width = 120

        ' Exactly 100 rows exist before the loader runs. The numbering loop below labels only the
        ' rows present at that point.
        KpGridW1.Grid.RowCount = 100


        ' Item, MC and the five parameter columns stay in place when the user scrolls sideways,
        ' while the quantity columns scroll.
        KpGridW1.Grid.Columns(GrdTag_Item).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_MC).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param2).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param3).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param4).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param5).Frozen = True

        ' Red headers mark the identifying columns (item, machine, parameters) and green headers
        ' mark the quantity columns. Colours are also set for RefNo, VchNo, Date, Party,
        ' PendingIndent, PendingPurReq and PendingPurOrder, which this routine neither names nor
        ' shows.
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

        KpGridW1.Grid.Columns(GrdTag_Item).Visible = True

        ' All five parameter columns are hidden first, and then only as many as the configuration
        ' counts are shown again. For example, NumberofParameter = 3 shows Param 1 to 3 and leaves
        ' 4 and 5 hidden. Any count outside 1 to 5, or ParameterDetails being False, leaves all
        ' five hidden.
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False


        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
            End If
        End If




        ' The critical-level and actual-stock columns are always shown. The machine column is
        ' shown only when ReportFilters(7) is "Y".
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Visible = True
        If ReportFilters(7) = "Y" Then KpGridW1.Grid.Columns(GrdTag_MC).Visible = True

        ' When ReportFilters(9) is "Y", the effective-stock column is shown, and each pending
        ' column is shown only if its module is enabled. The production-order column needs both
        ' the indent module and its production-order option. This routine never sets the pending
        ' columns to hidden.
        If ReportFilters(9) = "Y" Then

            If GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder Then KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Visible = True
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Visible = True
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = True
            KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Visible = True
        End If

        KpGridW1.Grid.Columns(GrdTag_Defficiency).Visible = True
        KpGridW1.Grid.Columns(GrdTag_General).Visible = True


        ' Text columns are left-aligned and quantity columns right-aligned, so figures line up by
        ' their last digit.
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_General).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The control width is fitted to the visible columns: visible widths are summed, 80 is
        ' added, and the result is capped at 1120. For example, if only Item, critical level,
        ' Actual Stock, Defficiency and Planned Qty. are visible, the sum is 150+80+85+100+120 =
        ' 535 and the width is 615. Any visible sum above 1040 gives exactly 1120.
        Dim TotalWidth As Long = 0
        For Count As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Count).Visible Then
                TotalWidth = TotalWidth + KpGridW1.Grid.Columns(Count).Width
            End If
        Next

        KpGridW1.Width = TotalWidth + 80
        If KpGridW1.Width >= 1120 Then KpGridW1.Width = 1120

        ' Row headers show 1-based numbers, so row index 0 displays "1" and row 99 displays "100".
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' Sorting is switched off for every column. A header click therefore cannot reorder rows
        ' and move the numbers stored on the row header cells away from their positions.
        For Count As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(Count).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        KpGridW1.Grid.AllowUserToResizeColumns = True

        ' The loader runs only after names, visibility, widths and row numbers are in place.
        loadMakeToStockParameterWise()

    End Sub

    ''' <summary>
    ''' Lays out the critical-level report by item. It follows the same sequence as the
    ''' parameter-wise layout, but its pending columns are purchase-side (indent, purchase
    ''' requisition, purchase order) plus sale order, and it names no parameter columns.
    ''' </summary>
    Private Sub loadCrLevelItemWise_GridSetting()

        KpBackScreen1.lblTitle.Text = "Critical Level Based Item wise Planning"
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "MC Name"
        ' As in the parameter-wise layout, the critical-level header comes from ReportFilters(10).
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Name = ReportFilters(10)
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Name = "Actual Stock"
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).Name = "Pending Indent"
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Name = "Pending Purch. Req."
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Name = "Pending Purch. Order"
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Name = "Pending Sale Order"
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Name = "Effective Stock"
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Name = "Defficiency"
        KpGridW1.Grid.Columns(GrdTag_General).Name = "Planned Qty."

        'Column width setting
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Width = 85
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Width = 100
        KpGridW1.Grid.Columns(GrdTag_General).Width = 120

        ' As in the other layout, 100 rows are created up front, and only these are numbered
        ' below.
        KpGridW1.Grid.RowCount = 100


        ' The parameter columns are frozen and coloured here too, but this routine never sets
        ' their name, width or visibility.
        KpGridW1.Grid.Columns(GrdTag_Item).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_MC).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param2).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param3).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param4).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param5).Frozen = True

        ' Headers use the same colour scheme as the parameter-wise layout: red for identifying
        ' columns and green for quantity columns.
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

        ' Item, critical level and actual stock are always shown. The MC column again depends on
        ' ReportFilters(7) being "Y".
        KpGridW1.Grid.Columns(GrdTag_Item).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Visible = True

        If ReportFilters(7) = "Y" Then KpGridW1.Grid.Columns(GrdTag_MC).Visible = True


        ' Each pending column needs its module enabled in addition to the "Y" filter. For example,
        ' with the indent module on and requisitions off, Pending Indent is shown but Pending
        ' Purch. Req. is not made visible. The requisition column needs both EnableIndent and
        ' EnablepurcRequition.
        If ReportFilters(9) = "Y" Then

            If GlobalConstant.ConfInventoryVij.EnableIndent Then KpGridW1.Grid.Columns(GrdTag_PendingIndent).Visible = True
            If GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition Then KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Visible = True
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder Then KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Visible = True
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = True
            KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Visible = True
        End If

        ' Defficiency and Planned Qty. are always shown, whatever the filters say.
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Visible = True
        KpGridW1.Grid.Columns(GrdTag_General).Visible = True

        ' Alignment is set only for the columns this layout names: text columns left, quantity
        ' columns right.
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_General).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The width rule matches the parameter-wise layout: sum of visible widths plus 80, capped
        ' at 1120.
        Dim TotalWidth As Long = 0
        For Count As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Count).Visible Then
                TotalWidth = TotalWidth + KpGridW1.Grid.Columns(Count).Width
            End If
        Next

        KpGridW1.Width = TotalWidth + 80
        If KpGridW1.Width >= 1120 Then KpGridW1.Width = 1120

        ' Row headers are numbered from 1 to 100 for the rows created above.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' Sorting is disabled so the row numbers keep matching row positions.
        For Count As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(Count).SortMode = DataGridViewColumnSortMode.NotSortable


        Next
        KpGridW1.Grid.AllowUserToResizeColumns = True

        ' The item-wise loader is called last, once the layout is complete.
        loadCrLevelItemWise()

    End Sub


End Class
