' Configures the columns of the grid KpGridV1 through a second grid, KpGridV2, in which each row
' stands for one column. G1 fills KpGridV2 with one row per column: name, width, position,
' visibility and tag. T1 records in each GrdTag_ field the position of the column whose Tag holds
' that field's name. After each move in KpGridV2, the edited names and widths are copied back onto
' KpGridV1's columns and grdCal is called. All three loops stop at the shared count tmpGrdIndex.
' They rely on row k of KpGridV2 describing column k of KpGridV1.
Imports CybeVia.CompInfo
Imports CybeVia.DBOpertion
Partial Public Class frmConfigGridSetting3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps each tag name to a column position by scanning the first tmpGrdIndex columns. The tests
    ''' are separate If lines, not ElseIf, so every column is tested against every tag. If two
    ''' columns carry the same tag, the later (higher) index wins. A tag carried by no column leaves
    ''' its field at whatever value it already had.
    ''' </summary>
    Private Sub T1()
        ' The bound is tmpGrdIndex, not ColumnCount, so a tagged column at or beyond that position
        ' is never mapped.
        For i = 0 To tmpGrdIndex - 1
            ' Tag is an Object, so this is a late-bound string comparison. Under it, a column
            ' whose Tag is Nothing compares as an empty string and so matches none of these names.
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItmName" Then GrdTag_ItmName = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemGRP" Then GrdTag_ItemGRP = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MC" Then GrdTag_MC = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld1" Then GrdTag_ItemAddFld1 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld2" Then GrdTag_ItemAddFld2 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld3" Then GrdTag_ItemAddFld3 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemMRP" Then GrdTag_ItemMRP = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Qty" Then GrdTag_Qty = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Unit" Then GrdTag_Unit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeQty" Then GrdTag_FreeQty = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeUnit" Then GrdTag_FreeUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeMU" Then GrdTag_FreeMU = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AltQty" Then GrdTag_AltQty = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AltUnit" Then GrdTag_AltUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeAU" Then GrdTag_FreeAU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFAU" Then GrdTag_ConFAU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFTypeAU" Then GrdTag_ConFTypeAU = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SubQty" Then GrdTag_SubQty = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SubUnit" Then GrdTag_SubUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeSU" Then GrdTag_FreeSU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFSU" Then GrdTag_ConFSU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFTypeSU" Then GrdTag_ConFTypeSU = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceAllUnit" Then GrdTag_ListPriceAllUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_RatePerUnit" Then GrdTag_RatePerUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceMU" Then GrdTag_ListPriceMU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceAU" Then GrdTag_ListPriceAU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceSU" Then GrdTag_ListPriceSU = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_BCN" Then GrdTag_BCN = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para1" Then GrdTag_Para1 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para2" Then GrdTag_Para2 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para3" Then GrdTag_Para3 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para4" Then GrdTag_Para4 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para5" Then GrdTag_Para5 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_PriceCategory" Then GrdTag_PriceCategory = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount1" Then GrdTag_Discount1 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt1" Then GrdTag_DisAmt1 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount2" Then GrdTag_Discount2 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt2" Then GrdTag_DisAmt2 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount3" Then GrdTag_Discount3 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt3" Then GrdTag_DisAmt3 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount4" Then GrdTag_Discount4 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt4" Then GrdTag_DisAmt4 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount5" Then GrdTag_Discount5 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt5" Then GrdTag_DisAmt5 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TotalDis" Then GrdTag_TotalDis = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AfterDiscount" Then GrdTag_AfterDiscount = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup1" Then GrdTag_Markup1 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt1" Then GrdTag_MarkAmt1 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup2" Then GrdTag_Markup2 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt2" Then GrdTag_MarkAmt2 = KpGridV1.Grid.Columns(i).Index


            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup3" Then GrdTag_Markup3 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt3" Then GrdTag_MarkAmt3 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup4" Then GrdTag_Markup4 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt4" Then GrdTag_MarkAmt4 = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup5" Then GrdTag_Markup5 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt5" Then GrdTag_MarkAmt5 = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TotalMrk" Then GrdTag_TotalMrk = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceAllUnit" Then GrdTag_NetPriceAllUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_PerUnitSelection" Then GrdTag_PerUnitSelection = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceMU" Then GrdTag_NetPriceMU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceAU" Then GrdTag_NetPriceAU = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceSU" Then GrdTag_NetPriceSU = KpGridV1.Grid.Columns(i).Index


            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AmtBeforTax" Then GrdTag_AmtBeforTax = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTPer" Then GrdTag_IGSTPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTAmt" Then GrdTag_IGSTAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTPer" Then GrdTag_IGSTPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CessIGSTPer" Then GrdTag_CessIGSTPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CessIGSTAmt" Then GrdTag_CessIGSTAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ACessIGSTPer" Then GrdTag_ACessIGSTPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ACessIGSTAmt" Then GrdTag_ACessIGSTAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CGSTPer" Then GrdTag_CGSTPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CGSTAmt" Then GrdTag_CGSTAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SGSTPer" Then GrdTag_SGSTPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SGSTAmt" Then GrdTag_SGSTAmt = KpGridV1.Grid.Columns(i).Index


            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxPer" Then GrdTag_TaxPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxType" Then GrdTag_TaxType = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxAmt" Then GrdTag_TaxAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetAmt" Then GrdTag_NetAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_HSNCode" Then GrdTag_HSNCode = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AccountPost" Then GrdTag_AccountPost = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Alias" Then GrdTag_Alias = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NotionalPer" Then GrdTag_NotionalPer = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NotionalAmt" Then GrdTag_NotionalAmt = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisStructure" Then GrdTag_DisStructure = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkStructure" Then GrdTag_MarkStructure = KpGridV1.Grid.Columns(i).Index

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MainUnit" Then GrdTag_MainUnit = KpGridV1.Grid.Columns(i).Index
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MainQty" Then GrdTag_MainQty = KpGridV1.Grid.Columns(i).Index

        Next
    End Sub
    ''' <summary>
    ''' Writes one KpGridV2 row per KpGridV1 column. Rows(k) only indexes existing rows, so KpGridV2
    ''' must already hold at least tmpGrdIndex rows or this throws. The counter k rises in step with
    ''' i, which gives the row-to-column alignment that the write-back loop in KpGridV2_RowColEnter2
    ''' depends on.
    ''' </summary>
    Private Sub G1()
        Dim k As Integer = 0
        For i As Integer = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(k).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(k).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            ' Cell 2 keeps the column's original position, so a row still identifies its column
            ' after the name is edited.
            KpGridV2.Grid.Rows(k).Cells(2).Value = i
            ' A hidden column yields a hidden row, which the visible-row search in
            ' KpGridV2_RowColEnter2 then skips over.
            KpGridV2.Grid.Rows(k).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(k).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(k).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag

            k = k + 1

        Next
    End Sub

    ''' <summary>
    ''' For each visible column, overwrites the first two data rows of KpGridV1: row 0 gets the
    ''' column name and row 1 gets its position. KpGridV1 needs at least two rows for this to work.
    ''' Unlike the other loops, this one runs to ColumnCount rather than tmpGrdIndex, and hidden
    ''' columns are left untouched.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        For i As Integer = 0 To KpGridV1.Grid.ColumnCount - 1

            If KpGridV1.Grid.Columns(i).Visible = True Then
                KpGridV1.Grid.Rows(0).Cells(i).Value = KpGridV1.Grid.Columns(i).Name
                KpGridV1.Grid.Rows(1).Cells(i).Value = CInt(i)
            End If
        Next

    End Sub

    Private Sub KpGridV1_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        ' Each time a cell gains focus, the shared CompInfo.GridValueValid flag is reset to False.
        CompInfo.GridValueValid = False
        KpGridV1.BackColor = Color.Transparent
        ' Silver marks the selection while the grid has focus; the lost-focus handler below
        ' switches it back to white.
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver

    End Sub

    Private Sub KpGridV1_Grid_CellLostFocus(sender As Object, e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV1_Load_1(sender As System.Object, e As System.EventArgs) Handles KpGridV1.Load
        KpGridV1.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Moves the current cell of KpGridV2 to the next editable place, then copies all edited names
    ''' and widths back to KpGridV1.
    ''' </summary>
    Private Sub KpGridV2_RowColEnter2(sender As Object) Handles KpGridV2.RowColEnter2
        Dim i As Integer
        ' The starting column is saved here, before any move, so that the later test can compare
        ' against it.
        Dim tmpcol As Integer = KpGridV2.Grid.CurrentCell.ColumnIndex
        With KpGridV2
            ' The jumps run from column 0 to column 1 and from column 1 to column 5. For example,
            ' entering row 3 at column 0 lands on row 3, column 1; entering at column 1 lands on
            ' column 5. Columns 2 to 4, and column 5 once it holds text, fall through to the row
            ' search below.
            If .Grid.CurrentCell.ColumnIndex = 0 Then
                .Grid.CurrentCell = .Grid.Rows(.Grid.CurrentRow.Index).Cells(1)

            ElseIf .Grid.CurrentCell.ColumnIndex = 1 Then
                .Grid.CurrentCell = .Grid.Rows(.Grid.CurrentRow.Index).Cells(5)
            ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 5 And Len(.Grid.Rows(.Grid.CurrentRow.Index).Cells(5).Value) = 0 Then
                .Grid.CurrentCell = .Grid.Rows(.Grid.CurrentRow.Index).Cells(5)
            Else
                ' Searches for the next row whose first cell is visible. If none is found, the
                ' current row is kept.
                For i = .Grid.CurrentCell.RowIndex + 1 To .Grid.RowCount - 1
                    ' A cell reports Visible = False when its row is hidden, so rows hidden by G1
                    ' are passed over.
                    If .Grid.Rows(i).Cells(0).Visible = True Then Exit For
                Next
                ' When the loop ends without Exit For, VB leaves i one past its end value, equal
                ' to RowCount. For example, with RowCount 10 and the current row 9, the loop body
                ' never runs and i starts at 10, so i is reset to 9.
                If i >= .Grid.RowCount Then i = .Grid.CurrentCell.RowIndex
                ' In this branch the current cell has not moved since tmpcol was read, so
                ' ColumnIndex equals tmpcol and the left part is False. The choice therefore rests
                ' on tmpcol > 50: when it holds, i is used as a column index within the current
                ' row.
                If (.Grid.CurrentCell.ColumnIndex <> tmpcol And .Grid.CurrentCell.ColumnIndex <> 50) Or tmpcol > 50 Then
                    .Grid.CurrentCell = .Grid.Rows(.Grid.CurrentRow.Index).Cells(i)
                Else
                    ' Otherwise the cursor goes to column 0 of the row found, for example row 4 if
                    ' row 3 was current and row 4 is visible.
                    .Grid.CurrentCell = .Grid.Rows(i).Cells(0)
                End If
            End If
        End With

        ' Copies every editor row back onto the column at the same position, using the alignment
        ' set up by G1.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            ' Val reads the leading number of the text and gives 0 when there is none. So "120px"
            ' becomes 120, while "abc" or an empty cell falls back to the column's MinimumWidth.
            ' CInt rounds half to even, so "80.5" becomes 80.
            KpGridV1.Grid.Columns(i).Width = Math.Max(KpGridV1.Grid.Columns(i).MinimumWidth, CInt(Val(CStr(KpGridV2.Grid.Rows(i).Cells(1).Value))))

        Next
        KpGridV2.Grid.Rows(0).Cells(2).Value = KpGridV2.Grid.Rows(0).Cells(2).Value

        ' grdCal runs only after the new names and widths are in place on KpGridV1.
        grdCal()
    End Sub

End Class
