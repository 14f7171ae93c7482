' Derives accepted quantities for quality-checked rows in a grid and shows column totals beneath
' it. For one row, recalculate writes accepted quantity for three unit sets: main, alternate and
' sub. It then totals every filled row and places total labels under the matching columns. The
' grid cells are the only state shared between the row step and the totals, so the row's accepted
' cells must be written before the totals are summed. Alternate and sub totals are displayed only
' when the inventory configuration enables those units.
Partial Public Class frmVchQC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called after a row's quantity, short, rejected or rework value changes. rowindex must be a
    ''' valid row of KpGridW1.Grid; it is passed ByRef but only read.
    ''' </summary>
    Private Sub recalculate(ByRef rowindex As Integer)
        ' Accepted is quantity minus the sum of short, rejected and rework, formatted with the
        ' main-unit decimal setting. Example: qty 10, short 1, rejected 2, rework 0.5 gives 10 -
        ' 3.5 = 6.5. If the deductions exceed the quantity the result is negative, e.g. qty 2 with
        ' short 3 gives -1.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainAccepted).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_MainQty).Value - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_MainShort).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_MainRejected).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_MainReWork).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
        ' The alternate-unit rule is the same but uses its own decimal setting. It runs even when
        ' alternate units are disabled, so these cells must hold values CDbl can convert.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltAccepted).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_AltQty).Value - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_AltShort).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_AltRejected).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_AltReWork).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ' The sub-unit rule is the same and uses the sub-unit decimal setting; it also runs
        ' regardless of the SubUnit flag.
        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubAccepted).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_SubQty).Value - (CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_SubShort).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_SubRejected).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells.Item(GrdTag_SubReWork).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

        ' Running totals for each of the five columns per unit set, starting at zero so an empty
        ' grid yields zero totals.
        Dim MainQty As Double = 0, MainShort As Double = 0, MainRejected As Double = 0, MainAccepted As Double = 0, MainReWork As Double = 0
        Dim AltQty As Double = 0, AltShort As Double = 0, AltRejected As Double = 0, AltAccepted As Double = 0, AltReWork As Double = 0
        Dim SubQty As Double = 0, SubShort As Double = 0, SubRejected As Double = 0, SubAccepted As Double = 0, SubReWork As Double = 0
        ' These sums read the Accepted cells written just above, so the edited row contributes its
        ' new value. Moving this loop before the three accepted assignments would total the old
        ' value.
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Appending "" turns a Nothing cell into an empty string, so the first row without an
            ' item ends the scan. Rows below it are never totalled, even if they hold quantities.
            If Len(KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_Item).Value & "") = 0 Then Exit For
            ' Cell values are added through late-bound conversion to Double, one column at a time.
            MainQty += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_MainQty).Value
            MainShort += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_MainShort).Value
            MainRejected += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_MainRejected).Value
            MainAccepted += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_MainAccepted).Value
            MainReWork += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_MainReWork).Value
            '====================================================================================
            AltQty += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_AltQty).Value
            AltShort += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_AltShort).Value
            AltRejected += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_AltRejected).Value
            AltAccepted += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_AltAccepted).Value
            AltReWork += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_AltReWork).Value
            '====================================================================================
            SubQty += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_SubQty).Value
            SubShort += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_SubShort).Value
            SubRejected += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_SubRejected).Value
            SubAccepted += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_SubAccepted).Value
            SubReWork += KpGridW1.Grid.Rows(i).Cells.Item(GrdTag_SubReWork).Value
            '====================================================================================
        Next
        ' Totals always use two decimals, whatever per-unit decimal counts the row cells were
        ' formatted with.
        lblMain1.Text = GlobalConstant.KPCurrencyFormat(MainQty, 2)
        ' All total labels sit at a fixed Top of 550. Left and Width come from the column's display
        ' rectangle, offset by KpGridW1.Left, so each label lines up under its column. If that column
        ' is not displayed, the rectangle is empty and the label gets zero width.
        lblMain1.Top = 550 : lblMain1.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainQty, False).Left + KpGridW1.Left : lblMain1.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainQty, False).Width
        lblMain2.Text = GlobalConstant.KPCurrencyFormat(MainShort, 2)
        lblMain2.Top = 550 : lblMain2.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainShort, False).Left + KpGridW1.Left : lblMain2.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainShort, False).Width
        lblMain3.Text = GlobalConstant.KPCurrencyFormat(MainRejected, 2)
        lblMain3.Top = 550 : lblMain3.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainRejected, False).Left + KpGridW1.Left : lblMain3.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainRejected, False).Width
        lblMain4.Text = GlobalConstant.KPCurrencyFormat(MainAccepted, 2)
        lblMain4.Top = 550 : lblMain4.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainAccepted, False).Left + KpGridW1.Left : lblMain4.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainAccepted, False).Width
        lblMain5.Text = GlobalConstant.KPCurrencyFormat(MainReWork, 2)
        lblMain5.Top = 550 : lblMain5.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainReWork, False).Left + KpGridW1.Left : lblMain5.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_MainReWork, False).Width
        ' Alternate labels are filled, positioned and made visible only when alternate units are
        ' on. When the setting is off they are left untouched here, so they keep whatever text and
        ' visibility they had before.
        If GlobalConstant.ConfInventoryVij.AltUnit Then
            lblAlt1.Text = GlobalConstant.KPCurrencyFormat(AltQty, 2)
            lblAlt1.Top = 550 : lblAlt1.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltQty, False).Left + KpGridW1.Left : lblAlt1.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltQty, False).Width : lblAlt1.Visible = True
            lblAlt2.Text = GlobalConstant.KPCurrencyFormat(AltShort, 2)
            lblAlt2.Top = 550 : lblAlt2.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltShort, False).Left + KpGridW1.Left : lblAlt2.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltShort, False).Width : lblAlt2.Visible = True
            lblAlt3.Text = GlobalConstant.KPCurrencyFormat(AltRejected, 2)
            lblAlt3.Top = 550 : lblAlt3.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltRejected, False).Left + KpGridW1.Left : lblAlt3.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltRejected, False).Width : lblAlt3.Visible = True
            lblAlt4.Text = GlobalConstant.KPCurrencyFormat(AltAccepted, 2)
            lblAlt4.Top = 550 : lblAlt4.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltAccepted, False).Left + KpGridW1.Left : lblAlt4.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_AltAccepted, False).Width : lblAlt4.Visible = True
        End If
        ' The sub-unit labels follow the same rule, controlled by the SubUnit setting instead.
        If GlobalConstant.ConfInventoryVij.SubUnit Then
            lblSub1.Text = GlobalConstant.KPCurrencyFormat(SubQty, 2)
            lblSub1.Top = 550 : lblSub1.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubQty, False).Left + KpGridW1.Left : lblSub1.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubQty, False).Width : lblSub1.Visible = True
            lblSub2.Text = GlobalConstant.KPCurrencyFormat(SubShort, 2)
            lblSub2.Top = 550 : lblSub2.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubShort, False).Left + KpGridW1.Left : lblSub2.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubShort, False).Width : lblSub2.Visible = True
            lblSub3.Text = GlobalConstant.KPCurrencyFormat(SubRejected, 2)
            lblSub3.Top = 550 : lblSub3.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubRejected, False).Left + KpGridW1.Left : lblSub3.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubRejected, False).Width : lblSub3.Visible = True
            lblSub4.Text = GlobalConstant.KPCurrencyFormat(SubAccepted, 2)
            lblSub4.Top = 550 : lblSub4.Left = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubAccepted, False).Left + KpGridW1.Left : lblSub4.Width = KpGridW1.Grid.GetColumnDisplayRectangle(GrdTag_SubAccepted, False).Width : lblSub4.Visible = True
        End If
    End Sub

End Class
