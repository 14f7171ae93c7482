' Builds the column layout of the single grid control KpGridW1 for two production planning views,
' make to order and make to stock item wise, and then hands control to the matching load routine.
' Both methods follow the same sequence: set the title on KpBackScreen1, size the column set to
' GrdTagColumn, then name, size, freeze, colour and align the columns. They then decide visibility
' from ReportFilters entries and GlobalConstant.ConfInventoryVij flags, fit the control width to
' the visible columns, number the row headers, and finally call the loader. Both write into the
' same grid with the same GrdTag_ index constants, so any column property one method leaves
' untouched keeps the value it already had.
Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the make to order view: reference, due date, item and parameter columns on the
    ''' left, then order quantity, stock, deficiency and planned quantity, before
    ''' loadSaleOrderItemWise is called to fill it.
    ''' </summary>
    Private Sub loadMakeToOrder_GridSetting()
        KpBackScreen1.lblTitle.Text = "Make To Order"
        ' Setting ColumnCount first makes every GrdTag_ index used below exist; any index at or
        ' above GrdTagColumn would throw when accessed through Columns.
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "RefNo"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Name = "Order Qty."
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Name = "Actual Stock"
        KpGridW1.Grid.Columns(GrdTag_BookStock).Name = "Booked Stock"
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Name = "Defficiency"
        KpGridW1.Grid.Columns(GrdTag_General).Name = "Planned Qty."

        ' In a DataGridView, freezing a column also freezes every column displayed to its left, so
        ' the item, MC and parameter block stays fixed during horizontal scrolling along with
        ' anything before it. MC is frozen and coloured here although this method neither names it
        ' nor makes it visible.
        KpGridW1.Grid.Columns(GrdTag_Item).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_MC).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param2).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param3).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param4).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param5).Frozen = True

        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 60
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 90
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Width = 85
        KpGridW1.Grid.Columns(GrdTag_BookStock).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Width = 100
        KpGridW1.Grid.Columns(GrdTag_General).Width = 120
        ' The grid is set to 100 rows before loading, and the row header numbering further down
        ' depends on this count.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Grid.ColumnHeadersHeight = 46

        ' Only these columns are switched on; columns not mentioned keep whatever visibility they
        ' already had.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Item).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Visible = True
        KpGridW1.Grid.Columns(GrdTag_General).Visible = True

        ' Red marks the frozen identity columns and green the reference and quantity columns; some
        ' of the coloured columns are never shown in this view, which has no effect while they
        ' stay hidden.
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

        ' Booked stock appears only when filter entry 12 equals "Y"; any other value hides it.
        If ReportFilters(12) = "Y" Then
            KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = False
        End If

        ' All five parameter columns are hidden first, so the block below only has to switch on
        ' the first N; with parameter details off, or a parameter count outside 1 to 5, all five
        ' stay hidden.
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        ' Example: NumberofParameter = 3 shows Param 1 to Param 3 and leaves Param 4 and Param 5
        ' hidden.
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

        ' Text columns are left aligned and quantity columns right aligned; alignment is set on
        ' hidden columns too, so it already holds when they are shown.
        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_BookStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_General).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Sums the widths of every visible column, not only the ones this method switched on, so a
        ' column that is still visible for any other reason adds its width too.
        Dim tWidth As Int64 : tWidth = 0
        For lLoop As Integer = 0 To KpGridW1.Grid.ColumnCount - 1 Step 1
            If KpGridW1.Grid.Columns(lLoop).Visible = True Then
                tWidth = tWidth + KpGridW1.Grid.Columns(lLoop).Width
            End If
        Next

        ' Adds 80 to the sum and caps the control at 1120. Example: if only the columns switched
        ' on above are visible, with booked stock and five parameters the sum is 685 + 100 + 5 ×
        ' 120 = 1385, plus 80 is 1465, so the width is capped at 1120. With no booked stock and no
        ' parameters it is 685 + 80 = 765.
        KpGridW1.Width = tWidth + 80
        If KpGridW1.Width >= 1120 Then
            KpGridW1.Width = 1120
        End If

        ' Writes 1, 2, 3 and so on into the row headers from each row's zero based index; it runs
        ' after RowCount is set, so all 100 rows get a number.
        Dim RowCtr As DataGridViewRow
        For Each RowCtr In KpGridW1.Grid.Rows
            RowCtr.HeaderCell.Value = String.Format("{0}", RowCtr.Index + 1)
        Next
        KpGridW1.Grid.AllowUserToResizeColumns = True

        ' The loader runs only after the columns are named, sized and shown, so it works on the
        ' finished layout.
        Me.loadSaleOrderItemWise()

    End Sub

    ''' <summary>
    ''' Lays out the make to stock item wise view: item and an optional MC name, a quantity column
    ''' titled from a filter entry, stock, pending order columns, effective stock, deficiency and
    ''' planned quantity. It then calls loadMakeToStockItemWise.
    ''' </summary>
    Private Sub loadMakeToStockItemWise_GridSetting()
        KpBackScreen1.lblTitle.Text = "Make To Stock Item Wise"
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "MC Name"
        ' The Order_CrLevel column takes its name directly from filter entry 10, so its title
        ' follows whatever text that filter holds.
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Name = ReportFilters(10)
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Name = "Actual Stock"
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Name = "Pending Prod. Order"
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Name = "Pending Job Card"
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Name = "Pending Sales Order"
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Name = "Effective Stock"
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Name = "Defficiency"
        KpGridW1.Grid.Columns(GrdTag_General).Name = "Planned Qty."

        KpGridW1.Grid.Columns(GrdTag_Item).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Width = 85
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Width = 100
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Width = 100
        KpGridW1.Grid.Columns(GrdTag_General).Width = 120
        KpGridW1.Grid.RowCount = 100


        ' The Param columns are frozen and coloured here, but this method never sets their
        ' visibility, so they keep their existing state.
        KpGridW1.Grid.Columns(GrdTag_Item).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_MC).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param2).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param3).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param4).Frozen = True
        KpGridW1.Grid.Columns(GrdTag_Param5).Frozen = True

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

        ' Item, the quantity column, actual stock, deficiency and planned quantity are always
        ' switched on; the rest depend on filters and configuration.
        KpGridW1.Grid.Columns(GrdTag_Item).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Visible = True
        ' MC name is switched on when filter entry 7 is "Y" but is never switched off here, so
        ' with any other value it keeps its existing visibility.
        If ReportFilters(7) = "Y" Then
            KpGridW1.Grid.Columns(GrdTag_MC).Visible = True
        End If
        ' Filter entry 9 gates the whole pending block. When it is "Y", effective stock is always
        ' shown, and each pending column also needs its own module enabled in the inventory
        ' configuration.
        If ReportFilters(9) = "Y" Then
            ' Pending production orders need both the indent switch and the production order
            ' switch on; if either is off, the column keeps its existing visibility.
            If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = True
            End If
            KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Visible = True
        End If
        ' Deficiency and planned quantity are switched on regardless of the filters, matching the
        ' make to order layout.
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Visible = True
        KpGridW1.Grid.Columns(GrdTag_General).Visible = True

        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_General).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Uses the same width fit as the make to order layout. Example: with only the always-on
        ' columns visible the sum is 150 + 80 + 85 + 100 + 120 = 535, so the control gets 615.
        ' Adding MC and all four filter 9 columns gives 535 + 150 + 400 = 1085, plus 80 is 1165,
        ' which is capped to 1120.
        Dim tWidth As Int64 : tWidth = 0
        For lLoop As Integer = 0 To KpGridW1.Grid.ColumnCount - 1 Step 1
            If KpGridW1.Grid.Columns(lLoop).Visible = True Then
                tWidth = tWidth + KpGridW1.Grid.Columns(lLoop).Width
            End If
        Next

        KpGridW1.Width = tWidth + 80
        If KpGridW1.Width >= 1120 Then
            KpGridW1.Width = 1120
        End If

        ' Numbers the 100 row headers from 1 upward, as in the make to order layout.
        Dim RowCtr As DataGridViewRow
        For Each RowCtr In KpGridW1.Grid.Rows
            RowCtr.HeaderCell.Value = String.Format("{0}", RowCtr.Index + 1)
        Next
        ' Turns off sorting on every column, so clicking a header cannot reorder the planning
        ' rows; the make to order layout does not do this.
        For lLoop As Integer = 0 To KpGridW1.Grid.ColumnCount - 1 Step 1
            KpGridW1.Grid.Columns(lLoop).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        KpGridW1.Grid.AllowUserToResizeColumns = True

        ' The loader runs after sorting is disabled and the rows are numbered, so it fills a grid
        ' whose layout is already complete.
        Me.loadMakeToStockItemWise()

    End Sub

End Class
