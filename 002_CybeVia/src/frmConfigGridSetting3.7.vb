' Lets the user lay out the columns of KpGridV1 through KpGridV2, where row i describes column i:
' cell 0 holds its name, cell 1 its width, cell 3 its visible flag and cell 4 its tag. Hiding a
' row hides the matching column and appends its name and tag to ListBox1 and ListBox2, two lists
' kept in step so that one index picks the same entry in both. Restoring makes the row chosen by
' the selected tag visible, copies every row's settings onto the column of the same index, and
' then drops that entry from both lists. Other handlers show all columns again, write column
' details into KpGridV1's first rows, resize the grids and push a value from the ListPriceOn popup
' into KpGridV2's current cell.
Partial Public Class frmConfigGridSetting3
    Inherits Form

    Private Sub DataGridTrans_CellEnter(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub DataGridTrans_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Val reads only the leading number, so "120px" gives 120 and text with no leading digits
        ' gives 0; the Double result is converted to the Integer width on assignment.
        KpGridV2.Width = Val(TextBox1.Text)
    End Sub

    Private Sub ListPriceOn_Load(sender As Object, e As EventArgs) Handles ListPriceOn.Load

    End Sub
    Private Sub ListPriceOn_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListPriceOn.Text_KeyDown
        ' Only Enter commits a choice; other keys leave the popup open and the grid unchanged.
        If e.KeyCode = Keys.Enter Then
            ' The popup's text is first set from its list selection, so the popup and the grid
            ' cell end up holding the same string; KpGridV2 must have a current cell here or the
            ' next line fails.
            ListPriceOn.TextBox1.Text = ListPriceOn.ListBox1.Text
            KpGridV2.Grid.CurrentCell.Value = ListPriceOn.TextBox1.Text
            ListPriceOn.Visible = False
            KpGridV2.Focus()
            ' Lets the pending hide and focus change be processed before the handler returns.
            Application.DoEvents()
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Restores the column whose tag is selected in ListBox2, then rewrites every column of
    ''' KpGridV1 from KpGridV2 and removes the restored entry from both hidden-item lists.
    ''' </summary>
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        Dim tmpIndex, i As Integer

        ' Each test matches the selected tag text against one GrdTag_ name and uses that GrdTag_
        ' value as the row index in KpGridV2; text that matches none of these names makes no row
        ' visible, but the column copy below still runs and the list entries are still removed.
        If ListBox2.Text = "GrdTag_ItmName" Then
            KpGridV2.Grid.Rows(GrdTag_ItmName).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemGRP" Then
            KpGridV2.Grid.Rows(GrdTag_ItemGRP).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MC" Then
            KpGridV2.Grid.Rows(GrdTag_MC).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld1" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld2" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld3" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Visible = True
        End If
        ' For the three added-field rows the name cell is also overwritten with ListBox1's text,
        ' so the name picked in the list becomes that column's Name when the loop below copies it.
        If ListBox2.Text = "GrdTag_ItemAddFld1" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Cells(0).Value = ListBox1.Text
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld2" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Cells(0).Value = ListBox1.Text
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld3" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Cells(0).Value = ListBox1.Text
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld1" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld2" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemAddFld3" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ItemMRP" Then
            KpGridV2.Grid.Rows(GrdTag_ItemMRP).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Qty" Then
            KpGridV2.Grid.Rows(GrdTag_Qty).Visible = True
        End If
        If ListBox2.Text = "GrdTag_FreeQty" Then
            KpGridV2.Grid.Rows(GrdTag_FreeQty).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Unit" Then
            KpGridV2.Grid.Rows(GrdTag_Unit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_FreeMU" Then
            KpGridV2.Grid.Rows(GrdTag_FreeMU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_AltQty" Then
            KpGridV2.Grid.Rows(GrdTag_AltQty).Visible = True
        End If
        If ListBox2.Text = "GrdTag_AltUnit" Then
            KpGridV2.Grid.Rows(GrdTag_AltUnit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_FreeAU" Then
            KpGridV2.Grid.Rows(GrdTag_FreeAU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ConFAU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFAU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ConFTypeAU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFTypeAU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_SubQty" Then
            KpGridV2.Grid.Rows(GrdTag_SubQty).Visible = True
        End If
        If ListBox2.Text = "GrdTag_SubUnit" Then
            KpGridV2.Grid.Rows(GrdTag_SubUnit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_FreeSU" Then
            KpGridV2.Grid.Rows(GrdTag_FreeSU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ConFSU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFSU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ConFTypeSU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFTypeSU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ListPriceAllUnit" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceAllUnit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_RatePerUnit" Then
            KpGridV2.Grid.Rows(GrdTag_RatePerUnit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ListPriceMU" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceMU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ListPriceAU" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceAU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ListPriceSU" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceSU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_BCN" Then
            KpGridV2.Grid.Rows(GrdTag_BCN).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Para1" Then
            KpGridV2.Grid.Rows(GrdTag_Para1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Para2" Then
            KpGridV2.Grid.Rows(GrdTag_Para2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Para3" Then
            KpGridV2.Grid.Rows(GrdTag_Para3).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Para4" Then
            KpGridV2.Grid.Rows(GrdTag_Para4).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Para5" Then
            KpGridV2.Grid.Rows(GrdTag_Para5).Visible = True
        End If
        If ListBox2.Text = "GrdTag_PriceCategory" Then
            KpGridV2.Grid.Rows(GrdTag_PriceCategory).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Discount1" Then
            KpGridV2.Grid.Rows(GrdTag_Discount1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_DisAmt1" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Discount2" Then
            KpGridV2.Grid.Rows(GrdTag_Discount2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_DisAmt2" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Discount3" Then
            KpGridV2.Grid.Rows(GrdTag_Discount3).Visible = True
        End If
        If ListBox2.Text = "GrdTag_DisAmt3" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt3).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Discount4" Then
            KpGridV2.Grid.Rows(GrdTag_Discount4).Visible = True
        End If
        If ListBox2.Text = "GrdTag_DisAmt4" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt4).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Discount5" Then
            KpGridV2.Grid.Rows(GrdTag_Discount5).Visible = True
        End If
        If ListBox2.Text = "GrdTag_DisAmt5" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt5).Visible = True
        End If
        If ListBox2.Text = "GrdTag_TotalDis" Then
            KpGridV2.Grid.Rows(GrdTag_TotalDis).Visible = True
        End If
        If ListBox2.Text = "GrdTag_AfterDiscount" Then
            KpGridV2.Grid.Rows(GrdTag_AfterDiscount).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Markup1" Then
            KpGridV2.Grid.Rows(GrdTag_Markup1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MarkAmt1" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt1).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Markup2" Then
            KpGridV2.Grid.Rows(GrdTag_Markup2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MarkAmt2" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt2).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Markup3" Then
            KpGridV2.Grid.Rows(GrdTag_Markup3).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MarkAmt3" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt3).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Markup4" Then
            KpGridV2.Grid.Rows(GrdTag_Markup4).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MarkAmt4" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt4).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Markup5" Then
            KpGridV2.Grid.Rows(GrdTag_Markup5).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MarkAmt5" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt5).Visible = True
        End If
        If ListBox2.Text = "GrdTag_TotalMrk" Then
            KpGridV2.Grid.Rows(GrdTag_TotalMrk).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NetPriceAllUnit" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceAllUnit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_PerUnitSelection" Then
            KpGridV2.Grid.Rows(GrdTag_PerUnitSelection).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NetPriceMU" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceMU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NetPriceAU" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceAU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NetPriceSU" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceSU).Visible = True
        End If
        If ListBox2.Text = "GrdTag_AmtBeforTax" Then
            KpGridV2.Grid.Rows(GrdTag_AmtBeforTax).Visible = True
        End If
        If ListBox2.Text = "GrdTag_IGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_IGSTPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_IGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_IGSTAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_IGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_IGSTPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_CessIGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_CessIGSTPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_CessIGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_CessIGSTAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ACessIGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_ACessIGSTPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_ACessIGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_ACessIGSTAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_CGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_CGSTPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_CGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_CGSTAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_SGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_SGSTPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_SGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_SGSTAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_TaxPer" Then
            KpGridV2.Grid.Rows(GrdTag_TaxPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_TaxType" Then
            KpGridV2.Grid.Rows(GrdTag_TaxType).Visible = True
        End If
        If ListBox2.Text = "GrdTag_TaxAmt" Then
            KpGridV2.Grid.Rows(GrdTag_TaxAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NetAmt" Then
            KpGridV2.Grid.Rows(GrdTag_NetAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_HSNCode" Then
            KpGridV2.Grid.Rows(GrdTag_HSNCode).Visible = True
        End If
        If ListBox2.Text = "GrdTag_AccountPost" Then
            KpGridV2.Grid.Rows(GrdTag_AccountPost).Visible = True
        End If
        If ListBox2.Text = "GrdTag_Alias" Then
            KpGridV2.Grid.Rows(GrdTag_Alias).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NotionalPer" Then
            KpGridV2.Grid.Rows(GrdTag_NotionalPer).Visible = True
        End If
        If ListBox2.Text = "GrdTag_NotionalAmt" Then
            KpGridV2.Grid.Rows(GrdTag_NotionalAmt).Visible = True
        End If
        If ListBox2.Text = "GrdTag_DisStructure" Then
            KpGridV2.Grid.Rows(GrdTag_DisStructure).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MarkStructure" Then
            KpGridV2.Grid.Rows(GrdTag_MarkStructure).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MainUnit" Then
            KpGridV2.Grid.Rows(GrdTag_MainUnit).Visible = True
        End If
        If ListBox2.Text = "GrdTag_MainQty" Then
            KpGridV2.Grid.Rows(GrdTag_MainQty).Visible = True
        End If
        ' Row i of KpGridV2 is applied to column i of KpGridV1, so KpGridV2 needs at least as many
        ' rows as KpGridV1 has columns or Rows(i) is out of range.
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Columns.Item(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            ' The cell holds an Object and is converted to the Integer width on assignment, so
            ' cell 1 must contain something numeric.
            KpGridV1.Grid.Columns.Item(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            KpGridV1.Grid.Columns.Item(i).Visible = KpGridV2.Grid.Rows(i).Visible
            ' Writes the resulting visibility back into cell 3, so the flag shown in that row
            ' follows the column after every restore.
            KpGridV2.Grid.Rows(i).Cells(3).Value = KpGridV1.Grid.Columns.Item(i).Visible
            KpGridV1.Grid.Columns.Item(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
        ' The index is read before removal because removing the item can change ListBox1's
        ' selection and, through its SelectedIndexChanged handler, ListBox2's.
        tmpIndex = ListBox1.SelectedIndex
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        ' Re-selecting the saved index puts ListBox2 back on the entry that matched the removed
        ' ListBox1 item, so the same position is removed from both and the lists stay parallel.
        ListBox2.SelectedIndex = tmpIndex
        ListBox2.Items.Remove(ListBox2.SelectedItem)
    End Sub
    ''' <summary>
    ''' Hides the column described by KpGridV2's current row and records it in the hidden-item lists
    ''' so it can be restored later.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim tmpIndex As Integer
        ' A current row is required; the same index is used for the KpGridV2 row and the KpGridV1
        ' column, which relies on row i describing column i.
        tmpIndex = KpGridV2.Grid.CurrentRow.Index
        KpGridV2.Grid.Rows(tmpIndex).Visible = False
        KpGridV1.Grid.Columns(tmpIndex).Visible = False
        ' Clears the visible flag in cell 3, keeping it in line with the hidden column.
        KpGridV2.Grid.Rows(tmpIndex).Cells(3).Value = False
        ' Name and tag are appended at the end of each list together, so an item keeps the same
        ' index in ListBox1 and ListBox2; hiding the same row twice adds it twice.
        ListBox1.Items.Add(KpGridV2.Grid.Rows(tmpIndex).Cells(0).Value)
        ListBox2.Items.Add(KpGridV2.Grid.Rows(tmpIndex).Cells(4).Value)
        ' Re-applies row visibility to every column whose Tag matches its row's Tag.
        GridVisibleSetting()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Mirrors ListBox1's selection into ListBox2 so the restore handler reads the tag that
        ' belongs to the chosen name; -1 clears both.
        ListBox2.SelectedIndex = ListBox1.SelectedIndex
    End Sub
    ''' <summary>
    ''' Copies each KpGridV2 row's visibility onto the KpGridV1 column at the same index, but only
    ''' where the row's Tag property equals the column's Tag.
    ''' </summary>
    Private Sub GridVisibleSetting()
        Dim i As Integer
        ' Any exception, such as KpGridV2 having more rows than KpGridV1 has columns, ends the
        ' loop without an error, leaving the later columns untouched.
        Try
            For i = 0 To KpGridV2.Grid.Rows.Count - 1
                ' Compares the row's own Tag property, not the tag text stored in cell 4; rows
                ' whose Tag differs from their column's Tag keep the column's current visibility.
                If KpGridV2.Grid.Rows(i).Tag = KpGridV1.Grid.Columns(i).Tag Then
                    KpGridV1.Grid.Columns.Item(i).Visible = KpGridV2.Grid.Rows(i).Visible
                End If
            Next
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Writes each column's Tag, Name and index into the first three rows of KpGridV1, so its
    ''' fourth column shows its tag, name and 3 top to bottom; KpGridV1 needs at least three rows.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim i As Integer
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Rows(0).Cells(i).Value = KpGridV1.Grid.Columns.Item(i).Tag
            KpGridV1.Grid.Rows(1).Cells(i).Value = KpGridV1.Grid.Columns.Item(i).Name
            KpGridV1.Grid.Rows(2).Cells(i).Value = i
        Next
    End Sub

    ''' <summary>
    ''' Applies the name, width, visibility and tag of every KpGridV2 row to the KpGridV1 column
    ''' with the same index, like the restore handler's loop but without writing the visible flag
    ''' back into cell 3.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim i As Integer
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Columns.Item(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns.Item(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            KpGridV1.Grid.Columns.Item(i).Visible = KpGridV2.Grid.Rows(i).Visible
            KpGridV1.Grid.Columns.Item(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
    End Sub

    Private Sub txtColHeaderHeight_Load(sender As Object, e As EventArgs) Handles txtColHeaderHeight.Load
    End Sub

    Private Sub txtColHeaderHeight_Text_Change(sender As Object, e As EventArgs) Handles txtColHeaderHeight.Text_Change
        ' The header height changes only for values above 22; smaller or non-numeric input, which
        ' Val reads as 0, leaves the current height as it is.
        If Val(txtColHeaderHeight.TextBox1.Text) > 22.0 Then
            KpGridV1.Grid.ColumnHeadersHeight = Val(txtColHeaderHeight.TextBox1.Text)
        End If
    End Sub

    Private Sub txtColHeaderHeight_Text_LostFocus(sender As Object, e As EventArgs) Handles txtColHeaderHeight.Text_LostFocus
        ' On leaving the box, a value below 22 is replaced with 23; exactly 22 is neither applied
        ' nor replaced.
        If Val(txtColHeaderHeight.TextBox1.Text) < 22.0 Then
            txtColHeaderHeight.TextBox1.Text = 23
        End If
    End Sub

    ''' <summary>
    ''' Shows every column and row up to tmpGrdIndex and sets those columns to width 50; the
    ''' hidden-item lists and the flags in cell 3 are not changed.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim i As Integer
        ' Covers indexes 0 to tmpGrdIndex - 1, so a tmpGrdIndex of zero or less changes nothing,
        ' and a value above KpGridV1's column count or KpGridV2's row count runs past the end of
        ' the grid.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Visible = True
            KpGridV1.Grid.Columns(i).Width = 50
        Next
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(i).Visible = True
        Next
    End Sub
End Class
